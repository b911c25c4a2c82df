' Starts the library as its caller would: stores the two passwords that the product's installer
' stores, then runs the setup jobs (unlicensed) and prints what they give.
Module Program
    Sub Main()
        StorePassword(zEmpty, "YOUR_ENCRYPTION_KEY")
        StorePassword(frmActProduct.HKey_LM_Val, "ENCRYPTION_KEY_PLACEHOLDER")

        Console.WriteLine("GetDriveId: " & SetupFiles.GetDriveId() & ", HDSerialNumber " & frmActProduct.HDSerialNumber)
        Console.WriteLine("SetupFilesOk: " & SetupFiles.SetupFilesOk() & ", HDSerialNumber " & frmActProduct.HDSerialNumber)
        Console.WriteLine("ReadDriveSerial: " & LicenseActivation.ActivationSetup.ReadDriveSerial() & ", HDSerialNumber " & frmActProduct.HDSerialNumber)
        Console.WriteLine("PerformInitialSetup: " & LicenseActivation.ActivationSetup.PerformInitialSetup() & ", HDSerialNumber " & frmActProduct.HDSerialNumber)
        If IO.File.Exists(frmActProduct.MyUserLib & frmActProduct.zCtrlFile) Then
            Console.WriteLine("Control file " & frmActProduct.MyUserLib & frmActProduct.zCtrlFile & ":")
            Console.Write(IO.File.ReadAllText(frmActProduct.MyUserLib & frmActProduct.zCtrlFile))
        End If
    End Sub

    ' Where no password is stored under valueName yet, stores a new one, encrypted under the
    ' fixed key that the library's reading function uses.
    Private Sub StorePassword(ByVal valueName As String, ByVal fixedKey As String)
        If Microsoft.Win32.Registry.GetValue(frmActProduct.HKEY_LM_Path, valueName, Nothing) Is Nothing Then
            Microsoft.Win32.Registry.SetValue(frmActProduct.HKEY_LM_Path, valueName, New Simple3Des(fixedKey).EncryptData(Guid.NewGuid().ToString("N")))
        End If
    End Sub
End Module
