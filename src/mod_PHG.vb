' Encodes station power, antenna height, antenna gain and direction as single PHG digits, and
' fills combo boxes with readable choices for each. In every Fill routine an item's position in
' its list is the digit. The routine selects the entry at the stored digit and resets an
' out-of-range digit to 0 through the ByRef argument. PHG_Text and PHG_PktDigi join the four
' digits into two text layouts. The WL_ functions turn a digit back into a value: power is
' squared, height doubles per step, gain is returned unchanged, and direction becomes a
' three-digit bearing.
Imports System.Windows.Forms
Module mod_PHG

    ''' <summary>
    ''' Entry n reads n squared watts, matching WL_Power; for example, digit 3 is 9 Watts.
    ''' </summary>
    Private ReadOnly PHGPower_List As New System.Collections.ArrayList(New String() {"0 Watt",
                                                                                     "1 Watt",
                                                                                    "4 Watts",
                                                                                    "9 Watts",
                                                                                    "16 Watts",
                                                                                    "25 Watts",
                                                                                    "36 Watts",
                                                                                    "49 Watts",
                                                                                    "64 Watts",
                                                                                    "81 Watts"})

    ''' <summary>
    ''' Each step doubles the height from 10 feet, matching WL_Height; the metre figures are
    ''' rounded.
    ''' </summary>
    Private ReadOnly PHGHeight_List As New System.Collections.ArrayList(New String() {"10 feet 3 meters",
                                                                                   "20 feet 6 meters",
                                                                                    "40 feet 12 meters",
                                                                                    "80 feet 25 meters",
                                                                                    "160 feet 50 meters",
                                                                                    "320 feet 100 meters",
                                                                                    "640 feet 195 meters",
                                                                                    "1280 feet 390 meters",
                                                                                    "2560 feet 780 meters",
                                                                                    "5120 feet 1560 meters"})

    Private ReadOnly PHGGain_List As New System.Collections.ArrayList(New String() {"0 dBi",
                                                                                    "1 dBi",
                                                                                    "2 dBi",
                                                                                    "3 dBi",
                                                                                    "4 dBi",
                                                                                    "5 dBi",
                                                                                    "6 dBi",
                                                                                    "7 dBi",
                                                                                    "8 dBi",
                                                                                    "9 dBi"})

    ''' <summary>
    ''' There are nine entries: index 0 is OMNI, then 45-degree steps clockwise from North East,
    ''' with North last at index 8, matching WL_Direction.
    ''' </summary>
    Private ReadOnly PHGDirection_List As New System.Collections.ArrayList(New String() {"OMNI",
                                           "North East",
                                           "East",
                                           "South East",
                                           "South",
                                           "South West",
                                           "West",
                                           "North West",
                                           "North"})

    Public Function WL_Power(Power As Integer) As Integer
        Return Power * Power
    End Function

    ''' <summary>
    ''' The loop runs Height + 1 times, doubling from 5 each time. Height 0 gives 10, and Height 3
    ''' gives 5, 10, 20, 40, 80. A negative Height skips the loop and returns 5. Height 28 or more
    ''' exceeds Integer and throws an OverflowException.
    ''' </summary>
    Public Function WL_Height(Height As Integer) As Integer
        Dim Antenn As Integer = 5
        For i As Integer = 0 To Height
            Antenn += Antenn
        Next
        Return Antenn
    End Function

    Public Function WL_Gain(Gain As Integer) As Integer
        Return Gain
    End Function

    Public Function WL_Direction(Direction As Integer) As String
        ' Index 8 (North) maps to "360" rather than "000", so North does not share OMNI's value.
        ' Any other index falls back to "000".
        Select Case Direction
            Case 0
                Return "000"
            Case 1
                Return "045"
            Case 2
                Return "090"
            Case 3
                Return "135"
            Case 4
                Return "180"
            Case 5
                Return "225"
            Case 6
                Return "270"
            Case 7
                Return "315"
            Case 8
                Return "360"
            Case Else
                Return "000"
        End Select
    End Function

    Public Function PHG_Text(Power As Integer, Height As Integer, Gain As Integer, Direction As Integer) As String
        ' Chr(48 + Height) gives the characters "0" to "9" for heights 0 to 9, and runs on into
        ' later ASCII characters beyond that (10 gives ":"). For example, (5, 4, 3, 2) gives
        ' "PHG5432".
        Return "PHG" & CStr(Power) & Chr(48 + Height) & CStr(Gain) & CStr(Direction)
    End Function

    Public Function PHG_PktDigi(Power As Integer, Height As Integer, Gain As Integer, Direction As Integer) As String
        ' Only Height is clamped, so its character stays a digit. For example, (5, 12, 3, 2) gives
        ' "5,9,3,2". The other three values are written with CStr, so a value above 9 takes more
        ' than one character.
        If Height > 9 Then Height = 9
        Return CStr(Power) & "," & Chr(48 + Height) & "," & CStr(Gain) & "," & CStr(Direction)
    End Function

    Public Sub FillPHGPower(CmbBox As ComboBox, ByRef IntPower As Integer)
        If Not FormFilling Then MsgBox("FillPHGPower() Internal error")
        Dim Index As Integer
        Dim SelectedIndex As Integer = -2
        With CmbBox
            Index = 0
            .Items.Clear()
            For Each Size As String In PHGPower_List
                ' The match is made on position, not on the item text as in the serial and packet
                ' fill routines, so the list order must stay in step with the digit meaning.
                If Index = IntPower Then SelectedIndex = Index
                .Items.Add(Size)
                Index += 1
            Next
            ' For example, an IntPower of 12 matches nothing, so "0 Watt" is selected and IntPower
            ' is set to 0.
            If SelectedIndex = -2 Then
                SelectedIndex = 0
                IntPower = SelectedIndex
            End If
            .SelectedIndex = SelectedIndex
        End With
    End Sub

    Public Sub FillPHGHeight(CmbBox As ComboBox, ByRef IntHeight As Integer)
        If Not FormFilling Then MsgBox("FillPHGHeight() Internal error")
        Dim Index As Integer
        Dim SelectedIndex As Integer = -2
        With CmbBox
            Index = 0
            .Items.Clear()
            For Each Size As String In PHGHeight_List
                If Index = IntHeight Then SelectedIndex = Index
                .Items.Add(Size)
                Index += 1
            Next
            If SelectedIndex = -2 Then
                SelectedIndex = 0
                IntHeight = SelectedIndex
            End If
            .SelectedIndex = SelectedIndex
        End With
    End Sub

    Public Sub FillPHGGain(CmbBox As ComboBox, ByRef IntGain As Integer)
        If Not FormFilling Then MsgBox("FillPHGGain() Internal error")
        Dim Index As Integer
        Dim SelectedIndex As Integer = -2
        With CmbBox
            Index = 0
            .Items.Clear()
            For Each Size As String In PHGGain_List
                If Index = IntGain Then SelectedIndex = Index
                .Items.Add(Size)
                Index += 1
            Next
            If SelectedIndex = -2 Then
                SelectedIndex = 0
                IntGain = SelectedIndex
            End If
            .SelectedIndex = SelectedIndex
        End With
    End Sub

    ''' <summary>
    ''' There are only nine direction entries, so an IntDirection of 9 is out of range: OMNI is
    ''' selected and IntDirection becomes 0.
    ''' </summary>
    Public Sub FillPHGDirection(CmbBox As ComboBox, ByRef IntDirection As Integer)
        If Not FormFilling Then MsgBox("FillPHGDirection() Internal error")
        Dim Index As Integer
        Dim SelectedIndex As Integer = -2
        With CmbBox
            Index = 0
            .Items.Clear()
            For Each Size As String In PHGDirection_List
                If Index = IntDirection Then SelectedIndex = Index
                .Items.Add(Size)
                Index += 1
            Next
            If SelectedIndex = -2 Then
                SelectedIndex = 0
                IntDirection = SelectedIndex
            End If
            .SelectedIndex = SelectedIndex
        End With
    End Sub

End Module
