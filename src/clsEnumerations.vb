' Declares a record pairing a COM port name with its description, and an enumeration naming the
' steps of an update process plus two error states.
Option Explicit On

Friend Structure ComPortListStruct
    Public ComPort As String
    Public Description As String
End Structure

Public Enum UpdateStates
    Initialize
    SetAppPath
    DetermineVersion
    SetURL
    TestNetwork
    DownloadInfo
    DetermineInstaller
    UpgradeAvailable
    UserNotified
    UserAproved
    UpdateDownloaded
    DownloadInstaller
    InstallerDownloaded
    StartInstaller
    ErrorDuringDownload
    ErrorDuringInstall
End Enum
