''' <summary>
''' Supplies the program's configuration defaults, where each setting has a hard-coded constant and
''' a matching field in Defaults_Struct. Init_default_values fills the shared AppDefaults structure
''' by asking Get_default for each setting. Get_default returns a non-empty value of the same name
''' from the fixed registry key when there is one, and the constant otherwise, so a field can be
''' changed on a machine without rebuilding. Everything is stored as text except the three monitor
''' flags, which are turned into text for the lookup and back again with the Mod_Conversions
''' helpers. The status colours are fixed and take no part in the lookup.
''' </summary>
Module Mod_Defaults
'This module holds the defaults 

    'Registry keys
    '2.5.0 Initial implementation of Shared Windows Organizations
    Public Const C_DWS_REGISTRY_KEY As String = "HKEY_LOCAL_MACHINE\SOFTWARE\DutchWinlinkSystem Team\Dutch Winlink System"

    'Folders
    Public Const C_DWS_DEFAULT_DRIVE As String = "C:"
    '2.5.0 Initial implementation of Shared Windows Organizations
    Public Const C_DWS_DEFAULT_ROOTFOLDER As String = "\DWS"
    ''' <summary>
    ''' Unlike the root and startup folder values, which start with a backslash, this name has none,
    ''' and the drive value has no trailing backslash.
    ''' </summary>
    Public Const C_DWS_DEFAULT_CONFIGFOLDER As String = "Config"

    'URLS
    Public Const C_DWS_URL As String = "https://dws.example"
    ''' <summary>
    ''' These constants are only fallbacks: Init_default_values copies each one into AppDefaults
    ''' unless the registry holds a non-empty value of the same name.
    ''' </summary>
    Public Const C_DWS_REVISION_HISTORY_URL As String = "https://dws.example/revisionhistory.html"
    Public Const C_DWS_DOWNLOAD_URL As String = "https://dws.example/downloads/"
    ''' <summary>
    ''' Has no trailing slash, while the download URL above and the two Ph3J download URLs end with
    ''' one.
    ''' </summary>
    Public Const C_DWS_DOWNLOAD_URL_BETA As String = "https://dws.example/downloads/beta"
    Public Const C_DWS_DOWNLOAD_PAGE As String = "https://dws.example/download_dws.html"
    Public Const C_DWS_CHECK_ITEMFILE As String = "dwc_checks_v2_6.txt"
    ''' <summary>
    ''' Repeats the download URL and the item file name, but all three are looked up in the registry
    ''' separately, so overriding one leaves the others unchanged.
    ''' </summary>
    Public Const C_DWS_CHECK_ITEMFILE_URL As String = "https://dws.example/downloads/dwc_checks_v2_6.txt"
    ''' <summary>
    ''' The Ph3J download URLs sit with the URL constants here but with the Ph3J special parameters
    ''' in the structure.
    ''' </summary>
    Public Const C_PH3J_DOWNLOAD_URL As String = "https://dws.example/downloads/ph3j_sw/"
    Public Const C_PH3J_DOWNLOAD_BETA_URL As String = "https://dws.example/downloads/ph3j_beta_sw/"
    Public Const C_DWS_USAGE_WEBSITE_URL As String = "https://home.example/logger/dwc_usage.php"
    Public Const C_DWS_YOUTUBE_CHANNEL As String = "https://www.youtube.com/channel/YOUR_CHANNEL_ID/videos"
    Public Const C_DWS_SYNC_URL As String = "https://sync.example/scripts/"

    'Others
    Public Const C_DWS_SYNCED_FOLDER As String = "SyncedFolder"
    '2.5.0 Initial Implementation of Shared Windows Organizations
    '----------------------------------------------------------------------
    Public Const C_DWS_ORGANIZATIONS As String = "ORG-A,ORG-B"
    ''' <summary>
    ''' Appears in the organisation list above. The list and the default are overridden
    ''' independently, so nothing in this module keeps the default inside the list.
    ''' </summary>
    Public Const C_DWS_DEFAULT_ORGANIZATION As String = "ORG-A"
    '----------------------------------------------------------------------

    Public Const C_DWC_OLD_TMP_FILES_RETENTION_DAYS As String = "30"

    'Updater
    Public Const C_UPDATER_DOWNLOAD As String = "http://www.home.example/downloads"
    Public Const C_UPDATER_DOWNLOAD_BETA As String = "http://www.home.example/downloads/beta"

    'Internet
    Public Const C_URL_TEST_INTERNET_CONNECTION As String = "www.google.com"

    ' Startup scripting defaults
    Public Const C_DWC_STARTUP_FOLDER As String = "\Startup"

    ''IMPORTANT - these filenames MUST BE IDENTICAL to those set in DWS_Winlink_AutoStart.ps1 (in PHX)
    ''In addition, the following files are written to the DWC Folder, and are but must similarly remain IDENTICAL to those in the Phoenix sys folder.

    Public Const C_StartScriptNameAuto As String = "Start_Winlink.vbs"
    Public Const C_StartScriptNameNoAuto As String = "Start_Winlink_noautostartafterreboot.vbs"
    ''' <summary>
    ''' These script names, the startup folder and the synced folder have no field in
    ''' Defaults_Struct, so they are used as constants and cannot be changed through the registry.
    ''' </summary>
    Public Const C_DWC_BEFORE_STARTUP As String = "before_dwc_startup.cmd"
    Public Const C_DWC_AFTER_STARTUP As String = "after_dwc_startup.cmd"
    Public Const C_DWC_AFTER_SHUTDOWN As String = "after_dwc_shutdown.cmd"

    ':: Default page formatting settings
    Public Const C_DWS_UNKNOWN_CALLSIGN As String = "MYCALL"

    ''' <summary>
    ''' Kept as text with a dot as decimal separator, which StringToDouble reads the same way under
    ''' any regional setting.
    ''' </summary>
    Public Const C_DWS_VHFQRG As String = "144.850"
    Public Const C_DWS_UHFQRG As String = "433.850"

    ':: Defaults for PK-88 management
    Public Const C_DWS_BEACON_DESTINATION As String = "ARES"
    ''' <summary>
    ''' Destination and path share the same default text, but each has its own registry value name.
    ''' </summary>
    Public Const C_DWS_BEACON_PATH As String = "ARES"
    Public Const C_DWS_BEACON_PATH_DIGIPEATER As String = "WIDE1-0*"
    ''' <summary>
    ''' Numeric settings are stored as strings because Get_default only takes and returns strings,
    ''' so readers have to convert them.
    ''' </summary>
    Public Const C_DWS_PHG_POWER As String = "1"
    Public Const C_DWS_PHG_HEIGHT As String = "1"
    Public Const C_DWS_PHG_GAIN As String = "1"
    Public Const C_DWS_PHG_DIRECTION As String = "0"
    Public Const C_DWS_PKT_MAX_FRAMES As String = "4"
    Public Const C_DWS_PKT_MAX_RETRIES As String = "5"
    Public Const C_DWS_PKT_MAX_STREAMS As String = "3"
    Public Const C_DWS_PKT_PACKETLENGTH As String = "255"

    ''' <summary>
    ''' As with the other settings, this is used only when the registry holds no non-empty
    ''' WINLINK_PASSWORD value.
    ''' </summary>
    Public Const C_WINLINK_PASSWORD As String = "0123456789"


    ':: Ph3J standard parameters
    Public Const C_PH3J_TNCTYPE As String = "Virtual Ether"
    Public Const C_PH3J_TNCPORT As String = "1"
    ''' <summary>
    ''' An empty default. Get_default also treats an empty registry value as absent, so the field
    ''' stays empty unless the registry sets a non-empty value.
    ''' </summary>
    Public Const C_PH3J_TNCCOMPORT As String = ""
    Public Const C_PH3J_TNCCOMBAUD As String = "9600"
    ''' <summary>
    ''' A text flag rather than a Boolean. Unlike the monitor flags, it stays a string in
    ''' AppDefaults and is not converted in Init_default_values.
    ''' </summary>
    Public Const C_PH3J_TNCVIATCP As String = "FALSE"
    Public Const C_PH3J_TNCTCPHOST As String = "127.0.0.1"
    ' Hoiw to connect the Virtual Ether to the external webUZ7HO software
    Public Const C_PH3J_TNCTCPHOST_VIRTUALETHER As String = "webtnc.org-a.example"
    Public Const C_PH3J_TNCTCPPORT As String = "8100"
    Public Const C_PH3J_MONTXPORT As String = "5959"
    Public Const C_PH3J_RXTXPORT As String = "8100"
    Public Const C_PH3J_MONRXPORT As String = "5858"
    Public Const C_PH3J_TXPORT As String = "5757"

    'TNC Configuration
    Public Const C_TNC_NUM_LINE_ELEMENTS As String = "6"
    Public Const C_TNC_KISSCODES_FILENAME As String = "kisscodes.txt"
    
    'UZ7HO modem
    Public Const C_UZ7HO_1ST_COMMAND_PORT As String = "8010"
    ''' <summary>
    ''' The second command port default is ten above the first. Each is read separately, so
    ''' overriding one does not shift the other.
    ''' </summary>
    Public Const C_UZ7HO_2ND_COMMAND_PORT As String = "8020"
    'VARA FM
    Public Const C_VARAFM_1ST_PORT As String = "8300"
    'VARA HF
    Public Const C_VARAHF_1ST_PORT As String = "8310"
    'VARA VHF
    Public Const C_VARAFM_2ND_PORT As String = "8400"
    'Monitor sound interfaces
    Public Const C_MONITORSOUNDINTERFACEUZ7HO As Boolean = False
    ''' <summary>
    ''' Boolean constants: Init_default_values passes them through BooleanToString for the registry
    ''' lookup and through StringToBoolean on the result.
    ''' </summary>
    Public Const C_MONITORSOUNDINTERFACEVARAFM As Boolean = False
    Public Const C_MONITORSOUNDINTERFACEVARAHF As Boolean = False


    'Various
    Public Structure Defaults_Struct
        'Folders
        Public DWS_REGISTRY_KEY As String
        ''' <summary>
        ''' Each field takes the constant's name without the C_ prefix, and Init_default_values uses
        ''' that same name as the registry value name.
        ''' </summary>
        Public DWS_DEFAULT_DRIVE As String
        Public DWS_DEFAULT_ROOTFOLDER As String
        Public DWS_DEFAULT_CONFIGFOLDER As String

        'URLS
        Public DWS_URL As String
        Public DWS_REVISION_HISTORY_URL As String
        Public DWS_DOWNLOAD_URL As String
        Public DWS_DOWNLOAD_URL_BETA As String
        Public DWS_DOWNLOAD_PAGE As String
        Public DWS_CHECK_ITEMFILE As String
        Public DWS_CHECK_ITEMFILE_URL As String
        Public DWS_USAGE_WEBSITE_URL As String
        Public DWS_YOUTUBE_CHANNEL As String
        Public DWS_SYNC_URL As String

        ' Various
        Public DWC_OLD_TMP_FILES_RETENTION_DAYS As String

        'Updater
        Public UPDATER_DOWNLOAD As String
        Public UPDATER_DOWNLOAD_BETA As String

        'Internet
        Public URL_TEST_INTERNET_CONNECTION As String

        'Defaults for DWS_ operator
        Public DWS_ORGANIZATIONS As String 
        Public DWS_DEFAULT_ORGANIZATION As String 

        Public DWS_UNKNOWN_CALLSIGN As String
        Public DWS_VHFQRG As String
        Public DWS_UHFQRG As String

        'Defaults for PK_88 beacon management
        Public DWS_BEACON_DESTINATION As String
        Public DWS_BEACON_PATH As String
        Public DWS_BEACON_PATH_DIGIPEATER As String
        Public DWS_PHG_POWER As String
        Public DWS_PHG_HEIGHT As String
        Public DWS_PHG_GAIN As String
        Public DWS_PHG_DIRECTION As String

        Public DWS_PKT_MAX_FRAMES As String
        Public DWS_PKT_MAX_RETRIES As String
        Public DWS_PKT_MAX_STREAMS As String
        Public DWS_PKT_PACKETLENGTH As String

        ':: Winlink Express parameters
        Public WINLINK_PASSWORD As String

        ':: Ph3J special parameters
        Public PH3J_DOWNLOAD_URL As String
        Public PH3J_DOWNLOAD_BETA_URL As String

        ':: Ph3J standard parameters
        Public PH3J_TNCTYPE As String
        Public PH3J_TNCPORT As String
        Public PH3J_TNCCOMPORT As String
        Public PH3J_TNCCOMBAUD As String
        Public PH3J_TNCTCPHOST As String
        Public PH3J_TNCTCPHOST_VIRTUALETHER As String
        Public PH3J_TNCTCPPORT As String
        Public PH3J_TNCVIATCP As String
        Public PH3J_MONTXPORT As String
        Public PH3J_RXTXPORT As String
        Public PH3J_MONRXPORT As String
        Public PH3J_TXPORT As String

        'TNC Configuration
        Public TNC_NUM_LINE_ELEMENTS As String
        Public TNC_KISSCODES_FILENAME As String

        'UZ7HO modem
        Public UZ7HO_1ST_COMMAND_PORT As String
        Public UZ7HO_2ND_COMMAND_PORT As String
        'VARA FM
        Public VARAFM_1ST_PORT As String
        'VARA HF
        Public VARAHF_1ST_PORT As String
        'VARA VHF
        Public VARAFM_2ND_PORT As String
        'Monitor sound interfaces
        Public MONITORSOUNDINTERFACEUZ7HO As Boolean
        ''' <summary>
        ''' The only non-string fields, filled through the text round trip in Init_default_values.
        ''' </summary>
        Public MONITORSOUNDINTERFACEVARAFM As Boolean
        Public MONITORSOUNDINTERFACEVARAHF As Boolean

    End Structure
    ''' <summary>
    ''' Shared by the whole program. Its strings are Nothing and its flags False until
    ''' Init_default_values has run, and a second call re-reads the registry and overwrites every
    ''' field.
    ''' </summary>
    Public AppDefaults As Defaults_Struct


    'Themes
    Public ReadOnly Status_Color_Background As Color = Color.LightYellow
    ''' <summary>
    ''' ReadOnly fields rather than Const, because Visual Basic does not allow a Color structure as
    ''' a constant. They are not in AppDefaults, so the registry cannot change them.
    ''' </summary>
    Public ReadOnly Status_Color_Green As Color = Color.LightGreen
    Public ReadOnly Status_Color_Amber As Color = Color.Yellow
    ''' <summary>
    ''' The names do not follow the library colours: Amber is drawn with Color.Yellow and Red with
    ''' Color.Orange.
    ''' </summary>
    Public ReadOnly Status_Color_Red As Color = Color.Orange
    Public ReadOnly Status_Color_Header As Color = Color.White
    Public ReadOnly Status_Color_Information As Color = Color.LightBlue
    Public ReadOnly Status_Color_Beta As Color = Color.Pink
    Public ReadOnly Status_Color_Unknown As Color = Color.LightGray

    ''' <summary>
    ''' Each field is read independently, so the order of the assignments does not matter. When a
    ''' setting is added, the field name, the registry value name and the constant must stay in
    ''' step.
    ''' </summary>
    Public Sub Init_default_values()
        With AppDefaults
            'Folders
            .DWS_REGISTRY_KEY = Get_default("DWS_REGISTRY_KEY", C_DWS_REGISTRY_KEY)
            ' The registry key field just above can be overridden too, but Get_default always
            ' reads from C_DWS_REGISTRY_KEY, so changing that field does not redirect these
            ' lookups.
            .DWS_DEFAULT_DRIVE = Get_default("DWS_DEFAULT_DRIVE", C_DWS_DEFAULT_DRIVE)
            .DWS_DEFAULT_ROOTFOLDER = Get_default("DWS_DEFAULT_ROOTFOLDER", C_DWS_DEFAULT_ROOTFOLDER)
            .DWS_DEFAULT_CONFIGFOLDER = Get_default("DWS_DEFAULT_CONFIGFOLDER", C_DWS_DEFAULT_CONFIGFOLDER)

            '2.5.0 Initial implementation of Shared Windows Organizations
            '------------------------------------------------------------------
            .DWS_ORGANIZATIONS = Get_default("DWS_ORGANIZATIONS", C_DWS_ORGANIZATIONS)
            .DWS_DEFAULT_ORGANIZATION = Get_default("DWS_DEFAULT_ORGANIZATION", C_DWS_DEFAULT_ORGANIZATION)
            '------------------------------------------------------------------

            'URLS
            .DWS_URL = Get_default("DWS_URL", C_DWS_URL)
            .DWS_REVISION_HISTORY_URL = Get_default("DWS_REVISION_HISTORY_URL", C_DWS_REVISION_HISTORY_URL)
            .DWS_DOWNLOAD_URL = Get_default("DWS_DOWNLOAD_URL", C_DWS_DOWNLOAD_URL)
            .DWS_DOWNLOAD_URL_BETA = Get_default("DWS_DOWNLOAD_URL_BETA", C_DWS_DOWNLOAD_URL_BETA)
            .DWS_DOWNLOAD_PAGE = Get_default("DWS_DOWNLOAD_PAGE", C_DWS_DOWNLOAD_PAGE)
            .DWS_CHECK_ITEMFILE = Get_default("DWS_CHECK_ITEMFILE", C_DWS_CHECK_ITEMFILE)
            .DWS_CHECK_ITEMFILE_URL = Get_default("DWS_CHECK_ITEMFILE_URL", C_DWS_CHECK_ITEMFILE_URL)
            .PH3J_DOWNLOAD_URL = Get_default("PH3J_DOWNLOAD_URL", C_PH3J_DOWNLOAD_URL)
            .PH3J_DOWNLOAD_BETA_URL = Get_default("PH3J_DOWNLOAD_BETA_URL", C_PH3J_DOWNLOAD_BETA_URL)
            .DWS_USAGE_WEBSITE_URL = Get_default("DWS_USAGE_WEBSITE_URL", C_DWS_USAGE_WEBSITE_URL)
            .DWS_YOUTUBE_CHANNEL = Get_default("DWS_YOUTUBE_CHANNEL", C_DWS_YOUTUBE_CHANNEL)
            .DWS_SYNC_URL = Get_default("DWS_SYNC_URL", C_DWS_SYNC_URL)

            .DWC_OLD_TMP_FILES_RETENTION_DAYS = Get_default("DWC_OLD_TMP_FILES_RETENTION_DAYS", C_DWC_OLD_TMP_FILES_RETENTION_DAYS)

            'Updater
            .UPDATER_DOWNLOAD = Get_default("UPDATER_DOWNLOAD", C_UPDATER_DOWNLOAD)
            .UPDATER_DOWNLOAD_BETA = Get_default("UPDATER_DOWNLOAD_BETA", C_UPDATER_DOWNLOAD_BETA)

            'Internet
            .URL_TEST_INTERNET_CONNECTION = Get_default("URL_TEST_INTERNET_CONNECTION", C_URL_TEST_INTERNET_CONNECTION)

            'Defaults for DWS_ operator
            .DWS_UNKNOWN_CALLSIGN = Get_default("DWS_UNKNOWN_CALLSIGN", C_DWS_UNKNOWN_CALLSIGN)
            .DWS_VHFQRG = Get_default("DWS_VHFQRG", C_DWS_VHFQRG)
            .DWS_UHFQRG = Get_default("DWS_UHFQRG", C_DWS_UHFQRG)

            'Defaults for PK_88 beacon management
            .DWS_BEACON_DESTINATION = Get_default("DWS_BEACON_DESTINATION", C_DWS_BEACON_DESTINATION)
            .DWS_BEACON_PATH = Get_default("DWS_BEACON_PATH", C_DWS_BEACON_PATH)
            .DWS_BEACON_PATH_DIGIPEATER = Get_default("DWS_BEACON_PATH_DIGIPEATER", C_DWS_BEACON_PATH_DIGIPEATER)
            .DWS_PHG_POWER = Get_default("DWS_PHG_POWER", C_DWS_PHG_POWER)
            .DWS_PHG_HEIGHT = Get_default("DWS_PHG_HEIGHT", C_DWS_PHG_HEIGHT)
            .DWS_PHG_GAIN = Get_default("DWS_PHG_GAIN", C_DWS_PHG_GAIN)
            .DWS_PHG_DIRECTION = Get_default("DWS_PHG_DIRECTION", C_DWS_PHG_DIRECTION)

            .DWS_PKT_MAX_FRAMES = Get_default("DWS_PKT_MAX_FRAMES", C_DWS_PKT_MAX_FRAMES)
            .DWS_PKT_MAX_RETRIES = Get_default("DWS_PKT_MAX_RETRIES", C_DWS_PKT_MAX_RETRIES)
            .DWS_PKT_MAX_STREAMS = Get_default("DWS_PKT_MAX_STREAMS", C_DWS_PKT_MAX_STREAMS)
            .DWS_PKT_PACKETLENGTH = Get_default("DWS_PKT_PACKETLENGTH", C_DWS_PKT_PACKETLENGTH)

            .WINLINK_PASSWORD = Get_default("WINLINK_PASSWORD", C_WINLINK_PASSWORD)

            ':: Ph3J standard parameters
            .PH3J_TNCTYPE = Get_default("PH3J_TNCTYPE", C_PH3J_TNCTYPE)
            .PH3J_TNCPORT = Get_default("PH3J_TNCPORT", C_PH3J_TNCPORT)
            .PH3J_TNCCOMPORT = Get_default("PH3J_TNCCOMPORT", C_PH3J_TNCCOMPORT)
            .PH3J_TNCCOMBAUD = Get_default("PH3J_TNCCOMBAUD", C_PH3J_TNCCOMBAUD)
            .PH3J_TNCTCPHOST = Get_default("PH3J_TNCTCPHOST", C_PH3J_TNCTCPHOST)
            .PH3J_TNCTCPHOST_VIRTUALETHER = Get_default("PH3J_TNCTCPHOST_VIRTUALETHER", C_PH3J_TNCTCPHOST_VIRTUALETHER)
            .PH3J_TNCTCPPORT = Get_default("PH3J_TNCTCPPORT", C_PH3J_TNCTCPPORT)
            .PH3J_TNCVIATCP = Get_default("PH3J_TNCVIATCP", C_PH3J_TNCVIATCP)
            .PH3J_MONTXPORT = Get_default("PH3J_MONTXPORT", C_PH3J_MONTXPORT)
            .PH3J_RXTXPORT = Get_default("PH3J_RXTXPORT", C_PH3J_RXTXPORT)
            .PH3J_MONRXPORT = Get_default("PH3J_MONRXPORT", C_PH3J_MONRXPORT)
            .PH3J_TXPORT = Get_default("PH3J_TXPORT", C_PH3J_TXPORT)

            'TNC Configuration
            .TNC_NUM_LINE_ELEMENTS = Get_default("TNC_NUM_LINE_ELEMENTS", C_TNC_NUM_LINE_ELEMENTS)
            .TNC_KISSCODES_FILENAME = Get_default("TNC_KISSCODES_FILENAME", C_TNC_KISSCODES_FILENAME)

            ':: UZ7HO modem
            .UZ7HO_1ST_COMMAND_PORT = Get_default("UZ7HO_1ST_COMMAND_PORT", C_UZ7HO_1ST_COMMAND_PORT)
            .UZ7HO_2ND_COMMAND_PORT = Get_default("UZ7HO_2ND_COMMAND_PORT", C_UZ7HO_2ND_COMMAND_PORT)
            'VARA FM
            .VARAFM_1ST_PORT = Get_default("VARAFM_1ST_PORT", C_VARAFM_1ST_PORT)
            'VARA HF
            .VARAHF_1ST_PORT = Get_default("VARAHF_1ST_PORT", C_VARAHF_1ST_PORT)
            'VARA VHF
            .VARAFM_2ND_PORT = Get_default("VARAFM_2ND_PORT", C_VARAFM_2ND_PORT)
            'Monitor sound interfaces
            .MONITORSOUNDINTERFACEUZ7HO = StringToBoolean(Get_default("MONITORSOUNDINTERFACEUZ7HO", BooleanToString(C_MONITORSOUNDINTERFACEUZ7HO)))
            ' Traced through: False becomes 'False', and with no registry value that text comes
            ' back and StringToBoolean gives False. A registry 'yes' gives True, while '1' gives
            ' False.
            .MONITORSOUNDINTERFACEVARAFM = StringToBoolean(Get_default("MONITORSOUNDINTERFACEVARAFM", BooleanToString(C_MONITORSOUNDINTERFACEVARAFM)))
            .MONITORSOUNDINTERFACEVARAHF = StringToBoolean(Get_default("MONITORSOUNDINTERFACEVARAHF", BooleanToString(C_MONITORSOUNDINTERFACEVARAHF)))

        End With

    End Sub

    ''' <summary>
    ''' A value named key under the DWS registry key overrides the default, e.g. DWS_URL to point the
    ''' program at another server.
    ''' </summary>
    Public Function Get_default(key As String, defaultValue As String) As String

        ' Registry.GetValue returns Nothing when the value name or the key is absent, and CStr
        ' keeps it as Nothing. Visual Basic's string comparison below treats Nothing as equal to
        ' an empty string, so both cases fall through to the default. A numeric registry value is
        ' turned into text, e.g. a DWORD 1 becomes '1'.
        Dim setting As String = CStr(My.Computer.Registry.GetValue(C_DWS_REGISTRY_KEY, key, Nothing))
        ' An empty registry string also falls back to the default, so the registry can change a
        ' default but cannot blank it.
        If setting <> "" Then
            Return setting
        End If

        Return defaultValue

    End Function

End Module
