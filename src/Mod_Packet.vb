Imports System.Windows.Forms
Module Mod_Packet

    Private ReadOnly PL_List As New System.Collections.ArrayList(New String() {"255",
                                                                                "128",
                                                                                "64",
                                                                                "32"})

    ''' <summary>
    ''' When PacketLenght matches no entry exactly, index 1 ("128") is selected. The fallback is not
    ''' passed back to the caller.
    ''' </summary>
    Public Sub FillPacketPacketLength(CmbBox As ComboBox, PacketLenght As String)
        ' The warning does not stop the fill. The combo box is still rebuilt.
        If Not FormFilling Then MsgBox("FillPacketPacketLength() Internal error")
        Dim Index As Integer
        Dim SelectedIndex As Integer = 1
        With CmbBox
            Index = 0
            .Items.Clear()
            For Each Size As String In PL_List
                If Size = PacketLenght Then SelectedIndex = Index
                .Items.Add(Size)
                Index += 1
            Next
            .SelectedIndex = SelectedIndex
        End With
    End Sub

    ''' <summary>
    ''' An out-of-range value is replaced by the control's Minimum, not by the nearest bound. The
    ''' check comes first because setting Value outside the range throws. The caller should store
    ''' the returned value.
    ''' </summary>
    Public Function FillPacketMaxRetries(NumUpDown As NumericUpDown, MaxRetries As Integer) As Integer
        If Not FormFilling Then MsgBox("FillPacketMaxRetries() Internal error")
        Dim RetVal As Integer = MaxRetries
        With NumUpDown
            'if the value is not in the range recalculate 
            If MaxRetries > .Maximum Or MaxRetries < .Minimum Then
                RetVal = CInt(.Minimum)
            End If
            .Value = RetVal
        End With
        Return RetVal
    End Function

    ''' <summary>
    ''' Uses the same range rule as FillPacketMaxRetries.
    ''' </summary>
    Public Function FillPacketMaxStreams(NumUpDown As NumericUpDown, MaxStreams As Integer) As Integer
        If Not FormFilling Then MsgBox("FillPacketMaxStreams() Internal error")
        Dim RetVal As Integer = MaxStreams
        With NumUpDown
            'if the value is not in the range recalculate 
            If MaxStreams > .Maximum Or MaxStreams < .Minimum Then
                RetVal = CInt(.Minimum)
            End If
            .Value = RetVal
        End With
        Return RetVal
    End Function

    ''' <summary>
    ''' Uses the same range rule as FillPacketMaxRetries.
    ''' </summary>
    Public Function FillPacketMaxFrames(NumUpDown As NumericUpDown, MaxFrames As Integer) As Integer
        If Not FormFilling Then MsgBox("FillPacketMaxFrames() Internal error")
        Dim RetVal As Integer = MaxFrames
        With NumUpDown
            'if the value is not in the range recalculate 
            If MaxFrames > .Maximum Or MaxFrames < .Minimum Then
                RetVal = CInt(.Minimum)
            End If
            .Value = RetVal
        End With
        Return RetVal
    End Function

    ''' <summary>
    ''' The port itself when no program listens on it, else the next free TCP port upwards.
    ''' </summary>
    Public Function ScanPort(port As String) As String
        Dim Listeners() As System.Net.IPEndPoint = System.Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties().GetActiveTcpListeners()
        Dim PortNumber As Integer = CInt(port)
        Do While Listeners.Any(Function(l) l.Port = PortNumber)
            PortNumber += 1
        Loop
        Return CStr(PortNumber)
    End Function

    ''' <summary>
    ''' A free port from port upwards that is not in Taken yet; it is added to Taken.
    ''' </summary>
    Private Function ScanFreePort(port As String, Taken As List(Of String)) As String
        Dim FreePort As String = ScanPort(port)
        Do While Taken.Contains(FreePort)
            FreePort = ScanPort(CStr(CInt(FreePort) + 1))
        Loop
        Taken.Add(FreePort)
        Return FreePort
    End Function

    Private Sub ScanStationPorts(ByRef Station As StationStruct, Taken As List(Of String))
        With Station
            .PH3J_RXTXPort = ScanFreePort(.PH3J_RXTXPort, Taken)
            .PH3J_MonRXPort = ScanFreePort(.PH3J_MonRXPort, Taken)
            .PH3J_MonTXPort = ScanFreePort(.PH3J_MonTXPort, Taken)
            .PH3J_TXPort = ScanFreePort(.PH3J_TXPort, Taken)
        End With
    End Sub

    ''' <summary>
    ''' Gives the four packet agent ports free ports, distinct from each other and from the TNC port.
    ''' </summary>
    Public Sub ScanPacketAgentPorts()
        ScanStationPorts(SingleStation, New List(Of String) From {SingleStation.TNCTCPPort})
    End Sub

    ''' <summary>
    ''' As ScanPacketAgentPorts for both agents on this computer; the second agent's ports differ from
    ''' the first's.
    ''' </summary>
    Public Sub ScanPacketAgentPorts_DualMode()
        Dim Taken As New List(Of String) From {DualRMS_First.TNCTCPPort, DualRMS_Second.TNCTCPPort}
        ScanStationPorts(DualRMS_First, Taken)
        ScanStationPorts(DualRMS_Second, Taken)
    End Sub

    ''' <summary>
    ''' Gives the packet agents and the sound modems of the basic mode free ports.
    ''' </summary>
    Public Sub ScanAllPorts()
        ' Dual mode replaces the UZ7HO and VaraFM command ports of both stations
        ' with the value ScanPort returns; single mode replaces only those of
        ' SingleStation.
        If Sitedata.BasicMode = "Dual RMS / Relay Trimode" Then
            'port assignment for dualmode
            ScanPacketAgentPorts_DualMode()
            '1st 
            DualRMS_First.UZ7HO_CommandPort = ScanPort(DualRMS_First.UZ7HO_CommandPort)
            DualRMS_First.VaraFM_CommandPort = ScanPort(DualRMS_First.VaraFM_CommandPort)

            '2nd 
            DualRMS_Second.UZ7HO_CommandPort = ScanPort(DualRMS_Second.UZ7HO_CommandPort)
            DualRMS_Second.VaraFM_CommandPort = ScanPort(DualRMS_Second.VaraFM_CommandPort)

        Else
            ScanPacketAgentPorts()

            ' we now wil read ports in use and assign them to the device
            SingleStation.UZ7HO_CommandPort = ScanPort(SingleStation.UZ7HO_CommandPort)
            SingleStation.VaraFM_CommandPort = ScanPort(SingleStation.VaraFM_CommandPort)
        End If
    End Sub

End Module
