' Builds short text descriptions of the host machine: the installed .NET Framework 4.x release,
' the operating system name with bitness, physical memory and drive C: free space, and the MAC
' address of the first network interface. DotNetVersion reads a registry release number and hands
' it to CheckFor45PlusVersion, which maps it onto a version label. OSFullName first assembles a
' name from My.Computer.Info, the service pack and bitness. When the NT version is 6.2 or 6.3, it
' instead uses the registry-based name from OSNameVersion_w10, unless that comes back empty.
Imports System.IO
Imports System.Net.NetworkInformation
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.Win32
Module mod_ComputerInfo

    Public Function DotNetVersion() As String
        Dim dotVer As String = "SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full\"
        Dim dotVerKey As String = "Release"

        ' The value is passed as Nothing when the key or value is absent, and Nothing converts to
        ' 0 as a Double, which falls through to the "No 4.5 or later" case.
        Return CheckFor45PlusVersion(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & dotVer, dotVerKey, Nothing))
    End Function

    '   Checking the version using >= enables forward compatibility.
    Public Function CheckFor45PlusVersion(ByVal releaseKey As Double) As String

        ' The cases are tested from the highest threshold down, so the first match is the newest
        ' release at or below the key. For example, 461900 skips the 528049 and 528040 cases and
        ' stops at 461808, returning "4.7.2".
        Select Case releaseKey
            Case >= 528049
                Return "4.8 or later"
            Case >= 528040
                Return "4.8 or later"
            Case >= 461808
                Return "4.7.2"
            Case >= 461308
                Return "4.7.1"
            Case >= 460798
                Return "4.7"
            Case >= 394802
                Return "4.6.2"
            Case >= 394254
                Return "4.6.1"
            Case >= 393295
                Return "4.6"
            Case >= 379893
                Return "4.5.2"
            Case >= 378675
                Return "4.5.1"
            Case >= 378389
                Return "4.5"
            Case Else
                Return "No 4.5 or later version detected"
        End Select

    End Function

    Public Function OSFullName() As String
        Dim strOSShortName As String = ""
        Dim strOSName As String = My.Computer.Info.OSFullName
        strOSName = $"{strOSName} {Environment.OSVersion.ServicePack}"

        If Environment.Is64BitOperatingSystem Then
            strOSName = $"{strOSName} 64 bit"
        Else
            strOSName = $"{strOSName} 32 bit"
        End If

        Dim msg As String = ""
        msg &= "OS         : " & My.Computer.Info.OSFullName & vbCrLf
        msg &= "Version    : " & My.Computer.Info.OSVersion & vbCrLf
        msg &= "Platform   : " & My.Computer.Info.OSPlatform & vbCrLf

        Dim os As OperatingSystem = Environment.OSVersion
        Dim vers As Version = os.Version

        msg &= "Major:" & vers.Major & ", Minor:" & vers.Minor & ", Build:" & vers.Build _
        & ", Revision:" & vers.Revision


        ' Only Win32NT with major 6 and minor 2 or 3 consults the registry reader; every other
        ' combination leaves strOSShortName empty.
        Select Case os.Platform
            Case PlatformID.Win32NT
                Select Case os.Version.Major
                    Case 6
                        Select Case os.Version.Minor
                            Case 2, 3
                                strOSShortName = OSNameVersion_w10()
                        End Select
                    Case Else
                        strOSShortName = ""
                End Select

        End Select

        ' An empty short name, whether no registry lookup was made or it failed, falls back to the
        ' Info-based name.
        If strOSShortName = "" Then
            Return strOSName
        Else
            Return strOSShortName
        End If

    End Function
    Public Function Hardware() As String

        'To get the values above in MB you divide twice by 1048576, which is 2 to the twentieth power and is equal to 1024 * 1024 (1,048,576). 
        'Two references:
        ' - Windows task manager commonly displays memory usage in MBs after
        '       dividing the number of bytes by 1024 * 1024
        ' - SQL Server performance counters are in KBs,
        '       and they express what I'd like to express in MBs by dividing by 1024.

        Dim strInfo As String
        Dim TotalRam As String
        Dim AvailRam As String

        ' Dividing by 1048576 gives megabytes, and "00" rounds to a whole number with at least two
        ' digits. For example, 8589934592 bytes gives "8192".
        TotalRam = Strings.Format(My.Computer.Info.TotalPhysicalMemory / (1048576), "00")
        AvailRam = Strings.Format(My.Computer.Info.AvailablePhysicalMemory / (1048576), "00")

        strInfo = "TotalPhysicalMemory: " & TotalRam & "Mb" & ", AvailablePhysicalMemory: " & AvailRam & "Mb"

        Dim info As DriveInfo = My.Computer.FileSystem.GetDriveInfo("C:\")
        ' Free space keeps one decimal place, unlike the whole-number RAM figures.
        strInfo = strInfo & ", Drive C: Free space: " & Strings.Format(info.TotalFreeSpace / 1048576, "0.0") & "Mb"
        Return strInfo
    End Function
    Public Function GetMacAddress() As String
        Dim nics() As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces()
        ' PhysicalAddress.ToString gives the hex bytes with no separators, taken from whichever
        ' interface the enumeration lists first.
        Return nics(0).GetPhysicalAddress().ToString
    End Function


    Public Function OSNameVersion_w10() As String

        Dim OSName As String = ""
        Dim OSVersion As String = ""
        Dim Revision As String = ""

        Dim OSNameFull As String = ""

        Try
            Dim keyPath As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion"
            Dim valueName As String = "ProductName"
            Dim val As String = My.Computer.Registry.GetValue(keyPath, valueName, Nothing).ToString()


            Dim key As RegistryKey

            ' The 64-bit view makes a 32-bit process read the real CurrentVersion key instead of
            ' the redirected one.
            key = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)


            If key Is Nothing Then
                'key was not opened
                End
            End If
            key = key.OpenSubKey("Software\Microsoft\Windows NT\CurrentVersion", False)

            If key IsNot Nothing Then
                OSName = key.GetValue("ProductName").ToString()
                OSVersion = key.GetValue("DisplayVersion").ToString()
                Revision = key.GetValue("CurrentBuild").ToString()

                key.Close()
            End If

            OSNameFull = OSName & " Version " & OSVersion & " Build " & Revision

            ' The build number decides the label. With CurrentBuild "22621", a ProductName
            ' containing "Windows 10" is rewritten to "Windows 11", while builds below 22000 keep
            ' the name as stored.
            If CInt(Revision) >= 22000 Then
                If InStr(OSNameFull, "Windows 10") > 0 Then
                    OSNameFull = OSNameFull.Replace("Windows 10", "Windows 11")
                End If
            End If

            If Environment.Is64BitOperatingSystem Then
                OSNameFull = $"{OSNameFull} 64 bit"
            Else
                OSNameFull = $"{OSNameFull} 32 bit"
            End If
        Catch ex As Exception

        End Try

        ' After an exception, this returns whatever OSNameFull held at that point, which is empty
        ' if the failure came before the name was assembled.
        Return OSNameFull
    End Function
End Module
