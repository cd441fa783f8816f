' Keeps a module-wide array of this computer's serial ports and fills combo boxes for choosing a
' port and a baud rate. GetCommPortList must run before FillComPorts, which only reads
' ComPortList. AddComPort grows that array one entry at a time. Each Fill routine expects
' FormFilling to be set by the caller. When the stored value is not in the list, it selects the
' first entry and writes that entry back through its ByRef argument.
Imports System.Windows.Forms

Module Mod_SerialPort

    Public ComPortList As ComPortListStruct()
    Public BaudList As New System.Collections.ArrayList(New String() {"1200", "4800", "9600", "19200", "38400", "57600", "115200"})

    Private Sub ConvertToNameDescription(Text As String, ByRef Name As String, ByRef Description As String)
        ' Worked example with "Dev (COM3)": "(" is at zero-based index 4 and ")" at 9, so Name is
        ' Mid(Text, 6, 4) = "COM3" and Description is Mid(Text, 1, 3) = "Dev", which drops the
        ' space before the bracket.
        Dim StartIndex As Integer = Text.LastIndexOf("(")
        Dim StopIndex As Integer = Text.LastIndexOf(")")
        Name = Mid(Text, StartIndex + 2, StopIndex - StartIndex - 1)
        Description = Mid(Text, 1, StartIndex - 1)
    End Sub

    ''' <summary>
    ''' Fills ComPortList with the serial ports of this computer, under their device names where WMI
    ''' answers, else under their port names; Nothing when there is none.
    ''' </summary>
    Public Sub GetCommPortList()
        Dim Name As String = ""
        Dim Description As String = ""
        ' Reset so that a repeated call builds a fresh list instead of appending to the old one.
        ComPortList = Nothing
        Try
            Using Searcher As New System.Management.ManagementObjectSearcher("SELECT Caption FROM Win32_PnPEntity WHERE Caption LIKE '%(COM%)'")
                For Each Device As System.Management.ManagementObject In Searcher.Get()
                    ConvertToNameDescription(CStr(Device("Caption")), Name, Description)
                    AddComPort(Name, Description)
                Next
            End Using
        Catch ex As Exception
            ' If WMI fails, any entries added before the exception are dropped, and the plain port
            ' names are used instead, all with the same description.
            ComPortList = Nothing
            For Each PortName As String In System.IO.Ports.SerialPort.GetPortNames()
                AddComPort(PortName, "Serial Port")
            Next
        End Try
    End Sub

    Private Sub AddComPort(Name As String, Description As String)
        ' The first entry creates a one-element array; each later one copies the array to one
        ' element larger.
        If ComPortList Is Nothing Then ReDim ComPortList(0) Else ReDim Preserve ComPortList(UBound(ComPortList) + 1)
        ComPortList(UBound(ComPortList)).ComPort = Name
        ComPortList(UBound(ComPortList)).Description = Description
    End Sub

    Public Sub FillComPorts(CmbBox As ComboBox, ByRef Comport As String)
        If Not FormFilling Then MsgBox("FillComPorts() Internal error")
        Dim Index As Integer
        Dim SelectedIndex As Integer

        With CmbBox
            .Items.Clear()
            ' With no ports the box stays empty and Comport is left unchanged.
            If ComPortList Is Nothing Then
                SelectedIndex = -1
            Else
                ' -2 marks "not found", because -1 is a valid ComboBox index meaning no selection.
                SelectedIndex = -2
                For Index = 0 To UBound(ComPortList)
                    If ComPortList(Index).ComPort = Comport Then SelectedIndex = Index
                    .Items.Add(ComPortList(Index).ComPort & "  " & ComPortList(Index).Description & " ")
                Next
                If SelectedIndex = -2 Then
                    SelectedIndex = 0
                    Comport = ComPortList(SelectedIndex).ComPort
                End If
                .SelectedIndex = SelectedIndex
            End If
        End With
    End Sub

    Public Sub FillBaudRates(CmbBox As ComboBox, ByRef Baudrate As String)
        If Not FormFilling Then MsgBox("FillBaudRates() Internal error")
        Dim Index As Integer
        ' For example, a stored "2400" is not in BaudList, so "1200" is selected and Baudrate
        ' becomes "1200".
        Dim SelectedIndex As Integer = -2
        With CmbBox
            Index = 0
            .Items.Clear()
            For Each Rate As String In BaudList
                If Rate = Baudrate Then SelectedIndex = Index
                .Items.Add(Rate)
                Index += 1
            Next
            If SelectedIndex = -2 Then
                SelectedIndex = 0
                Baudrate = BaudList(SelectedIndex).ToString
            End If
            .SelectedIndex = SelectedIndex
        End With
    End Sub
End Module
