' The setup jobs, run as the example runs them, against temporary folders and test registry keys.
' The tests share frmActProduct's state, so they stay in this one class and run one at a time.
Public Class SetupTests
    Implements IDisposable

    ''' <summary>
    ''' Test-only keys keep the runs away from the product's own keys; Dispose deletes both trees.
    ''' </summary>
    Private Const LmKey As String = "HKEY_LOCAL_MACHINE\SOFTWARE\SecurityTests"
    Private Const CuKey As String = "HKEY_CURRENT_USER\Software\SecurityTests"
    ''' <summary>
    ''' Control-file values are encrypted under Password and the product status under VersionKey, so
    ''' checks decrypt with the matching one.
    ''' </summary>
    Private Const Password As String = "setup password"
    Private Const VersionKey As String = "version key"
    ''' <summary>
    ''' Captured when the class first initializes, before any constructor changes zPfMstr, so a test
    ''' can restore the real install folder after pointing it elsewhere.
    ''' </summary>
    Private Shared ReadOnly InstallFolder As String = frmActProduct.zPfMstr
    ''' <summary>
    ''' xUnit makes a new instance per test, so each test gets its own random folder and an empty
    ''' BoxTitles.
    ''' </summary>
    Private ReadOnly Root As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private ReadOnly BoxTitles As New List(Of String)

    ''' <summary>
    ''' Shared state carries over between tests, so every field a test may change is reset here.
    ''' </summary>
    Public Sub New()
        ' The desktop is created because tests count its files; MyUserLib is left for the setup to
        ' create.
        frmActProduct.UserDeskTop = IO.Directory.CreateDirectory(IO.Path.Combine(Root, "Desktop")).FullName & IO.Path.DirectorySeparatorChar
        frmActProduct.MyUserLib = IO.Path.Combine(Root, "Lib") & IO.Path.DirectorySeparatorChar
        frmActProduct.zPfMstr = InstallFolder
        frmActProduct.HKEY_LM_Path = LmKey
        frmActProduct.HKEY_LM_CF_Path = LmKey & "\Machine"
        frmActProduct.HKEY_CU_Prod = CuKey & "\Product"
        frmActProduct.zAPPsCF = CuKey & "\Control"
        frmActProduct.zAPPsWrdPref = CuKey & "\Word"
        frmActProduct.zAPPsPPTPref = CuKey & "\PowerPoint"
        frmActProduct.ProductIsLicensed = False
        ' The scripting FileSystemObject reads this variable as the drive's hexadecimal serial;
        ' unset, the drive is not ready.
        Environment.SetEnvironmentVariable("VOLUME_SERIAL", "1A2B3C4D")
        ' Unlike the example's StorePassword, this overwrites both passwords on every run.
        Microsoft.Win32.Registry.SetValue(LmKey, zEmpty, New Simple3Des("YOUR_ENCRYPTION_KEY").EncryptData(Password))
        Microsoft.Win32.Registry.SetValue(LmKey, frmActProduct.HKey_LM_Val, New Simple3Des("ENCRYPTION_KEY_PLACEHOLDER").EncryptData(VersionKey))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' False lets Dispose succeed even if a key tree is already gone.
        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\SecurityTests", False)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\SecurityTests", False)
        IO.Directory.Delete(Root, True)
    End Sub

    ' Runs a job with a timer that closes the message boxes it shows and records their titles.
    Private Function WithBoxesClosed(Of T)(ByVal job As Func(Of T)) As T
        ' A forms timer ticks only while messages are pumped; a modal box pumps them, so each tick
        ' records and closes the open forms and the job can go on.
        Using closer As New Windows.Forms.Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        For Each box As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList()
                                            BoxTitles.Add(box.Text)
                                            box.Close()
                                        Next
                                    End Sub
            closer.Start()
            ' Returning inside Using disposes the timer once the job returns, so no tick outlives
            ' the call.
            Return job()
        End Using
    End Function

    ' The encrypted value that follows label on its line of the library's control file, decrypted.
    Private Shared Function ControlValue(ByVal label As String) As String
        ' Single throws unless exactly one line starts with the label, so no label may prefix
        ' another line.
        Dim line As String = IO.File.ReadAllLines(frmActProduct.MyUserLib & frmActProduct.zCtrlFile).Single(Function(l) l.StartsWith(label))
        Return New Simple3Des(Password).DecryptData(line.Substring(label.Length))
    End Function

    Private Function DesktopIsEmpty() As Boolean
        Return IO.Directory.GetFiles(frmActProduct.UserDeskTop).Length = 0
    End Function

    <Fact>
    Public Sub SetupFilesOk_Unlicensed_StoresInvalidSerialAndBlanksMachineValues()
        Assert.True(SetupFiles.SetupFilesOk())

        For Each name As String In {frmActProduct.zLicense, frmActProduct.zActivated, frmActProduct.zCtrlFile}
            Assert.True(IO.File.Exists(frmActProduct.MyUserLib & name), name)
        Next
        ' One line per label.
        Assert.Equal(11, IO.File.ReadAllLines(frmActProduct.MyUserLib & frmActProduct.zCtrlFile).Length)
        Assert.Equal(SerialInvalid, ControlValue(frmActProduct.Ctrl02_SN))
        Assert.Equal(StatusExpired, ControlValue(frmActProduct.Ctrl06_ST))
        Assert.Equal(StatusExpired, New Simple3Des(Password).DecryptData(CStr(Microsoft.Win32.Registry.GetValue(frmActProduct.zAPPsCF, Ctrl06_ST_Val, Nothing))))
        ' Unlicensed, the machine values are blanked to the empty string, not removed.
        Assert.Equal(zEmpty, Microsoft.Win32.Registry.GetValue(frmActProduct.HKEY_LM_CF_Path, Ctrl02_SN_Val, Nothing))
        Assert.Equal(zEmpty, Microsoft.Win32.Registry.GetValue(frmActProduct.HKEY_LM_CF_Path, Ctrl06_ST_Val, Nothing))
        ' The timestamp must equal softDate exactly, time of day included.
        Assert.Equal(frmActProduct.softDate, IO.File.GetLastWriteTime(frmActProduct.MyUserLib & frmActProduct.zActivated))
        Assert.True(DesktopIsEmpty())
    End Sub

    <Fact>
    Public Sub SetupFilesOk_Licensed_StoresSerialAndLicenceDateAndKeepsNonePreference()
        frmActProduct.ProductIsLicensed = True
        frmActProduct.zSerial = "TEST-SERIAL-0001"
        frmActProduct.LicDate = New Date(2026, 3, 14)
        ' Preset to None to check that a licensed setup keeps this Word preference while
        ' PowerPoint's is set to Welcome.
        Microsoft.Win32.Registry.SetValue(frmActProduct.zAPPsWrdPref, zAPPsWrdPrefVal, PPTPerson)

        Assert.True(SetupFiles.SetupFilesOk())

        Assert.Equal("TEST-SERIAL-0001", ControlValue(frmActProduct.Ctrl02_SN))
        Assert.Equal(StatusRegistered, ControlValue(frmActProduct.Ctrl06_ST))
        ' Machine values are compared raw: they hold iSerial and iStatus as stored, not encrypted.
        Assert.Equal(frmActProduct.iSerial, Microsoft.Win32.Registry.GetValue(frmActProduct.HKEY_LM_CF_Path, Ctrl02_SN_Val, Nothing))
        Assert.Equal(frmActProduct.iStatus, Microsoft.Win32.Registry.GetValue(frmActProduct.HKEY_LM_CF_Path, Ctrl06_ST_Val, Nothing))
        Assert.Equal(frmActProduct.LicDate, IO.File.GetLastWriteTime(frmActProduct.MyUserLib & frmActProduct.zActivated))
        Assert.Equal(PPTPerson, Microsoft.Win32.Registry.GetValue(frmActProduct.zAPPsWrdPref, zAPPsWrdPrefVal, Nothing))
        Assert.Equal(WelcomeNote, Microsoft.Win32.Registry.GetValue(frmActProduct.zAPPsPPTPref, zAPPsWrdPrefVal, Nothing))
    End Sub

    <Fact>
    Public Sub SetupFilesOk_CheckedMistakes_ShowTheirMessageAndReturnFalse()
        ' A missing install file: the old licence and control files are gone, and none is written.
        Assert.True(SetupFiles.SetupFilesOk())
        ' A first run leaves files in MyUserLib; then an install folder holding only the licence
        ' file makes the next run fail.
        frmActProduct.zPfMstr = IO.Directory.CreateDirectory(IO.Path.Combine(Root, "Install")).FullName & IO.Path.DirectorySeparatorChar
        IO.File.WriteAllText(frmActProduct.zPfMstr & frmActProduct.zLicense, "licence")
        Assert.False(WithBoxesClosed(AddressOf SetupFiles.SetupFilesOk))
        Assert.False(IO.File.Exists(frmActProduct.MyUserLib & frmActProduct.zLicense))
        Assert.False(IO.File.Exists(frmActProduct.MyUserLib & frmActProduct.zCtrlFile))
        ' BoxTitles keeps growing across the three runs in this test, so the next check expects
        ' two titles.
        Assert.Equal({frmActProduct.zAPPsVersion}, BoxTitles)

        ' No stored password: the setup fails and removes its desktop temporaries.
        frmActProduct.zPfMstr = InstallFolder
        ' The unnamed value is the stored password.
        Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\SecurityTests", True).DeleteValue(zEmpty)
        Assert.False(WithBoxesClosed(AddressOf SetupFiles.SetupFilesOk))
        Assert.True(DesktopIsEmpty())
        Assert.Equal({frmActProduct.zAPPsVersion, frmActProduct.zAPPsVersion}, BoxTitles)

        ' A drive that is not ready fails while the activation file is on the desktop: it is removed.
        Environment.SetEnvironmentVariable("VOLUME_SERIAL", Nothing)
        ' Only the cleanup is checked here, not the box titles.
        Assert.False(WithBoxesClosed(AddressOf SetupFiles.SetupFilesOk))
        Assert.True(DesktopIsEmpty())
    End Sub

    <Fact>
    Public Sub DriveId_IsTheSerialAsEightHexDigits()
        Assert.True(SetupFiles.GetDriveId())
        Assert.Equal("1A2B-3C4D", frmActProduct.HDSerialNumber)

        ' Seven digits are zero-padded on the left: 1A2B3C4 gives 01A2-B3C4.
        Environment.SetEnvironmentVariable("VOLUME_SERIAL", "1A2B3C4")
        Assert.True(SetupFiles.GetDriveId())
        Assert.Equal("01A2-B3C4", frmActProduct.HDSerialNumber)
        ' Cleared so the next check proves ReadDriveSerial sets the value itself.
        frmActProduct.HDSerialNumber = Nothing
        Assert.True(LicenseActivation.ActivationSetup.ReadDriveSerial())
        Assert.Equal("01A2-B3C4", frmActProduct.HDSerialNumber)
    End Sub

    <Fact>
    Public Sub PerformInitialSetup_Unlicensed_StoresExpiredStatusUnderVersionKey()
        Assert.True(LicenseActivation.ActivationSetup.PerformInitialSetup())

        Assert.True(IO.File.Exists(frmActProduct.MyUserLib & frmActProduct.zCtrlFile))
        ' The expired status goes under the value Update and is encrypted with the version key,
        ' not the password.
        Assert.Equal(StatusExpired, New Simple3Des(VersionKey).DecryptData(CStr(Microsoft.Win32.Registry.GetValue(frmActProduct.HKEY_CU_Prod, "Update", Nothing))))
        Assert.True(DesktopIsEmpty())
    End Sub

    <Fact>
    Public Sub Simple3Des_AnotherKeyDoesNotGiveTheTextBack()
        Dim cipher As String = New Simple3Des("one key").EncryptData("plain text")
        ' Either wrong text or a CryptographicException passes; any other exception fails the
        ' test.
        Try
            Assert.NotEqual("plain text", New Simple3Des("another key").DecryptData(cipher))
        Catch ex As Security.Cryptography.CryptographicException
        End Try
    End Sub
End Class
