Namespace PrideTo
' The product's activation form. Its screen is not in these files: this holds the state that
' SetupFiles and ActivationSetup share. Activation sets zSerial, LicDate and ProductIsLicensed.
Class frmActProduct
    ''' <summary>
    ''' Every path keeps a trailing separator so file names join by plain concatenation, as in
    ''' MyUserLib &amp; zCtrlFile. The fields are Shared and writable, which is how the tests
    ''' redirect them to temporary folders and test keys.
    ''' </summary>
    Public Shared UserDeskTop As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & IO.Path.DirectorySeparatorChar
    Public Shared MyUserLib As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Security") & IO.Path.DirectorySeparatorChar
    ''' <summary>
    ''' TrimEnd then append leaves exactly one trailing separator. PrimaryDrive is taken from this
    ''' first value when the type initializes, so a later change to zPfMstr does not move it.
    ''' </summary>
    Public Shared zPfMstr As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
    Public Shared PrimaryDrive As String = IO.Path.GetPathRoot(zPfMstr)

    ''' <summary>
    ''' After a successful setup the tests expect the licence, activation and control files under
    ''' MyUserLib.
    ''' </summary>
    Public Shared zLicense As String = "Security.lic"
    Public Shared zWfile As String = "Security.w"
    Public Shared zActivated As String = "Security.act"
    Public Shared zCtrlFile As String = "Security.ctl"

    ''' <summary>
    ''' Full-hive paths in the form Registry.GetValue and SetValue take; under HKEY_LM_Path, the
    ''' unnamed value and the value named HKey_LM_Val hold the two encrypted passwords.
    ''' </summary>
    Public Shared HKEY_LM_Path As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Security"
    Public Shared HKey_LM_Val As String = "Version"
    Public Shared HKEY_LM_CF_Path As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Security\Machine"
    Public Shared HKEY_CU_Prod As String = "HKEY_CURRENT_USER\Software\Security\Product"
    Public Shared zAPPsCF As String = "HKEY_CURRENT_USER\Software\Security\Control"
    Public Shared zAPPsWrdPref As String = "HKEY_CURRENT_USER\Software\Security\Word"
    Public Shared zAPPsPPTPref As String = "HKEY_CURRENT_USER\Software\Security\PowerPoint"

    Public Shared zAPPsVersion As String = "Security"
    Public Shared zAPPsError_1011A As String = "Setup could not be completed:"

    ''' <summary>
    ''' Each label opens one of the control file's eleven lines, with its encrypted value directly
    ''' after it and no separator.
    ''' </summary>
    Public Shared Ctrl01_PD As String = "Security"
    Public Shared Ctrl02_SN As String = "SN:"
    Public Shared Ctrl03_AT As String = "AT"
    Public Shared Ctrl04_PB As String = "PB"
    Public Shared Ctrl05_CR As String = "CR"
    Public Shared Ctrl06_ST As String = "ST:"
    Public Shared Ctrl07_OS As String = "OS:"
    Public Shared Ctrl08_WD As String = "WD:"
    Public Shared Ctrl09_PP As String = "PP:"
    Public Shared Ctrl10_XL As String = "XL"
    Public Shared Ctrl11_OL As String = "OL"

    Public Shared fso As Object
    Public Shared drv As Object
    ''' <summary>
    ''' Set by GetDriveId and ReadDriveSerial to eight hex digits split in the middle: serial
    ''' 1A2B3C4D gives 1A2B-3C4D.
    ''' </summary>
    Public Shared HDSerialNumber As String

    ''' <summary>
    ''' Read once at type initialization; an unlicensed setup stamps the activation file's write
    ''' time with it, a licensed one with LicDate.
    ''' </summary>
    Public Shared softDate As Date = Date.Today
    Public Shared LicDate As Date
    Public Shared zSerial As String
    Public Shared ProductIsLicensed As Boolean
    Public Shared PerformedInitSetup As Boolean

    Public Shared ProdSerial As String
    Public Shared MachineAddr As String
    Public Shared ActDate As String
    Public Shared RegDate As String
    Public Shared ProdStatus As String
    Public Shared iSerial As String
    Public Shared iDriveId As String
    Public Shared iStatus As String
End Class
End Namespace
