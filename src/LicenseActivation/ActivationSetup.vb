Imports Microsoft.Win32
Imports System.IO
Imports System.Security.Permissions
Imports PrideTo

Namespace LicenseActivation
Module ActivationSetup

    ''' <summary>
    ''' Stores the five encrypted activation fields under HKEY_LM_CF_Path when licensed is True, or
    ''' overwrites the same five values with empty strings when it is False. The True branch reads
    ''' iSerial, iStatus, iDriveId, ActDate and RegDate, so it must run only after
    ''' PerformInitialSetup has encrypted them.
    ''' </summary>
    Private Function SaveMachineLicense(ByVal licensed As Boolean) As Boolean
        ' Any failure in the permission demand or in a write jumps to Error_Handler. The function
        ' then returns False, and values already written stay in the registry.
        On Error GoTo Error_Handler
        Dim rp As New RegistryPermission(RegistryPermissionAccess.Read, frmActProduct.HKEY_LM_CF_Path)
        rp.Demand()

        If licensed Then
            Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, "Serial", frmActProduct.iSerial)
            Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, "Status", frmActProduct.iStatus)
            Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, "OSID", frmActProduct.iDriveId)
            Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, "Act_Date", frmActProduct.ActDate)
            Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, "Reg_Date", frmActProduct.RegDate)
        Else
            Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, "Serial", "")
            Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, "Status", "")
            Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, "OSID", "")
            Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, "Act_Date", "")
            Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, "Reg_Date", "")
        End If

        ' This return is needed to keep a successful run from falling through into Error_Handler
        ' and reporting False.
        Return True
Error_Handler:
        Err.Clear()
        Return False
    End Function

    ''' <summary>
    ''' Resets the Path and DefaultFilePathOrURL values under the two preference keys. The doubled
    ''' quotes store the executable path wrapped in literal quote marks, and %ProgramFiles% is
    ''' stored as plain text, not expanded.
    ''' </summary>
    Private Sub ResetOfficePreferences()
        ' Each write is independent. A failing write is skipped silently, and the remaining writes
        ' still run.
        On Error Resume Next
        Registry.SetValue(frmActProduct.zAPPsWrdPref, "DefaultFilePathOrURL", """%ProgramFiles%\Microsoft Office\Office14\WINWORD.EXE""")
        Registry.SetValue(frmActProduct.zAPPsWrdPref, "Path", "%ProgramFiles%\Microsoft Office\Office14\")
        Registry.SetValue(frmActProduct.zAPPsPPTPref, "DefaultFilePathOrURL", """%ProgramFiles%\Microsoft Office\Office14\POWERPNT.EXE""")
        Registry.SetValue(frmActProduct.zAPPsPPTPref, "Path", "%ProgramFiles%\Microsoft Office\Office14\")
    End Sub

    ''' <summary>
    ''' Reads the stored value HKey_LM_Val under HKEY_LM_Path and decrypts it with a fixed
    ''' Simple3Des key. The result is the key that PerformInitialSetup uses to encrypt the
    ''' activation fields. There is no local error handling, so a missing or undecryptable value
    ''' surfaces in the caller's Catch.
    ''' </summary>
    Private Function GetVersionKey() As String
        Dim des As New Simple3Des("ENCRYPTION_KEY_PLACEHOLDER")
        Dim StrVersion As String = CStr(Registry.GetValue(frmActProduct.HKEY_LM_Path, frmActProduct.HKey_LM_Val, Nothing))
        GetVersionKey = des.DecryptData(StrVersion)
        StrVersion = vbNullString
    End Function

    ''' <summary>
    ''' Runs activation end to end and returns True on success. It clears old activation files,
    ''' copies the master license files, and derives a drive-based machine id. It then encrypts the
    ''' activation fields and records them in files and registry keys. It returns False when the
    ''' master files are missing or any step throws.
    ''' </summary>
    Public Function PerformInitialSetup() As Boolean
        Try
            ' Earlier copies are deleted first because File.Copy without an overwrite argument
            ' throws when the destination already exists.
            If Not Directory.Exists(frmActProduct.MyUserLib) Then
                Directory.CreateDirectory(frmActProduct.MyUserLib)
            End If

            If File.Exists(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile) = True Then
                File.Delete(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile)
            End If
            If File.Exists(frmActProduct.UserDeskTop & frmActProduct.zActivated) = True Then
                File.Delete(frmActProduct.UserDeskTop & frmActProduct.zActivated)
            End If
            If File.Exists(frmActProduct.UserDeskTop & frmActProduct.zLicense) = True Then
                File.Delete(frmActProduct.UserDeskTop & frmActProduct.zLicense)
            End If

            If File.Exists(frmActProduct.MyUserLib & frmActProduct.zCtrlFile) = True Then
                File.Delete(frmActProduct.MyUserLib & frmActProduct.zCtrlFile)
            End If
            If File.Exists(frmActProduct.MyUserLib & frmActProduct.zLicense) = True Then
                File.Delete(frmActProduct.MyUserLib & frmActProduct.zLicense)
            End If
            If File.Exists(frmActProduct.MyUserLib & frmActProduct.zWfile) = True Then
                File.Delete(frmActProduct.MyUserLib & frmActProduct.zWfile)
            End If
            If File.Exists(frmActProduct.MyUserLib & frmActProduct.zActivated) = True Then
                File.Delete(frmActProduct.MyUserLib & frmActProduct.zActivated)
            End If

            ' Both master files must exist. The working file is copied to the desktop under the
            ' zActivated name, where it is timestamped before being moved into MyUserLib.
            If File.Exists(frmActProduct.zPfMstr & frmActProduct.zLicense) And File.Exists(frmActProduct.zPfMstr & frmActProduct.zWfile) Then
                File.Copy(frmActProduct.zPfMstr & frmActProduct.zWfile, frmActProduct.UserDeskTop & frmActProduct.zActivated)
                File.Copy(frmActProduct.zPfMstr & frmActProduct.zLicense, frmActProduct.MyUserLib & frmActProduct.zLicense)
            Else
                MsgBox("This product could not be licensed to this computer." & vbCrLf & "The Application will close", MsgBoxStyle.Critical, frmActProduct.zAPPsVersion)
                Return False
            End If

            ' Builds the machine id from the volume serial of PrimaryDrive.
            frmActProduct.fso = CreateObject("Scripting.FileSystemObject")
            frmActProduct.drv = frmActProduct.fso.GetDrive(frmActProduct.PrimaryDrive)
            ' The hex serial is zero-padded to eight digits and split into two groups of four. For
            ' example, a serial of 1A2B3C gives 001A2B3C, which becomes 001A-2B3C.
            frmActProduct.HDSerialNumber = Left(Hex(frmActProduct.drv.SerialNumber).PadLeft(8, "0"c), 4) & "-" & Right(Hex(frmActProduct.drv.SerialNumber).PadLeft(8, "0"c), 4)
            frmActProduct.fso = Nothing
            frmActProduct.drv = Nothing

            ' These are the values kept for an unlicensed run. ActDate takes softDate here, before
            ' the licensed branch changes softDate, so it holds the earlier date.
            frmActProduct.ProdSerial = "Holacomotaestajaye"
            frmActProduct.MachineAddr = frmActProduct.HDSerialNumber
            frmActProduct.ActDate = frmActProduct.softDate
            frmActProduct.RegDate = "Pincha Pincha Pinchulina"
            frmActProduct.ProdStatus = "Contreras Socarras"

            ' A licensed run replaces the serial with zSerial, sets RegDate and softDate to today,
            ' and marks the status Registered.
            If frmActProduct.ProductIsLicensed Then
                frmActProduct.softDate = Date.Today
                frmActProduct.ProdSerial = frmActProduct.zSerial
                frmActProduct.RegDate = frmActProduct.softDate
                frmActProduct.ProdStatus = "Registered"
            End If

            ' The LicenseContent values are read before the preference reset. Afterwards, a value
            ' of None is written back only for a licensed product.
            Dim sWordPref As String = CStr(Registry.GetValue(frmActProduct.zAPPsWrdPref, "LicenseContent", Nothing))
            Dim sPPTPref As String = CStr(Registry.GetValue(frmActProduct.zAPPsPPTPref, "LicenseContent", Nothing))

            ResetOfficePreferences() 'Reset Word/PPT Preferences to Explore

            If frmActProduct.ProductIsLicensed Then
                If sWordPref = "None" Then
                    Registry.SetValue(frmActProduct.zAPPsWrdPref, "LicenseContent", "None")
                End If
                If sPPTPref = "None" Then
                    Registry.SetValue(frmActProduct.zAPPsPPTPref, "LicenseContent", "None")
                End If
                'None is no uso fechas
                File.SetLastWriteTime(frmActProduct.UserDeskTop & frmActProduct.zActivated, frmActProduct.LicDate)
            Else
                ' For an unlicensed run, the activation file's last-write time comes from softDate
                ' instead of LicDate.
                File.SetLastWriteTime(frmActProduct.UserDeskTop & frmActProduct.zActivated, frmActProduct.softDate)
            End If
            File.Copy(frmActProduct.UserDeskTop & frmActProduct.zActivated, frmActProduct.MyUserLib & frmActProduct.zActivated)
            File.Delete(frmActProduct.UserDeskTop & frmActProduct.zActivated)

            ' All five fields are encrypted with the key from GetVersionKey. From here on,
            ' iSerial, iDriveId, iStatus, ActDate and RegDate hold ciphertext.
            Dim strKey As String = GetVersionKey()
            Dim des As New Simple3Des(strKey)

            frmActProduct.iSerial = des.EncryptData(frmActProduct.ProdSerial)
            frmActProduct.iDriveId = des.EncryptData(frmActProduct.MachineAddr)
            frmActProduct.ActDate = des.EncryptData(frmActProduct.ActDate)
            frmActProduct.RegDate = des.EncryptData(frmActProduct.RegDate)
            frmActProduct.iStatus = des.EncryptData(frmActProduct.ProdStatus)

            strKey = Nothing

            ' The value names here do not match their contents. Tm_Reset holds the serial, Update
            ' the status, Framework the drive id, Install_Date ActDate, and System_ID RegDate.
            Registry.SetValue(frmActProduct.HKEY_CU_Prod, "Tm_Reset", frmActProduct.iSerial)
            Registry.SetValue(frmActProduct.HKEY_CU_Prod, "Update", frmActProduct.iStatus)
            Registry.SetValue(frmActProduct.HKEY_CU_Prod, "Framework", frmActProduct.iDriveId)
            Registry.SetValue(frmActProduct.HKEY_CU_Prod, "Install_Date", frmActProduct.ActDate)
            Registry.SetValue(frmActProduct.HKEY_CU_Prod, "System_ID", frmActProduct.RegDate)

            If Not File.Exists(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile) Then
                Dim strControl As String = Nothing
                ' Each AppendAllText creates the file if it is absent and adds one line, so the
                ' line order in the file follows the order of these calls.
                strControl = frmActProduct.Ctrl01_PD & vbCrLf
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, strControl)
                strControl = frmActProduct.Ctrl02_SN & frmActProduct.iSerial & vbCrLf
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, strControl)
                strControl = frmActProduct.Ctrl03_AT & vbCrLf
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, strControl)
                strControl = frmActProduct.Ctrl04_PB & vbCrLf
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, strControl)
                strControl = frmActProduct.Ctrl05_CR & vbCrLf
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, strControl)
                strControl = frmActProduct.Ctrl06_ST & frmActProduct.iStatus & vbCrLf
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, strControl)
                strControl = frmActProduct.Ctrl07_OS & frmActProduct.iDriveId & vbCrLf
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, strControl)
                strControl = frmActProduct.Ctrl08_WD & frmActProduct.ActDate & vbCrLf
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, strControl)
                strControl = frmActProduct.Ctrl09_PP & frmActProduct.RegDate & vbCrLf
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, strControl)
                strControl = frmActProduct.Ctrl10_XL & vbCrLf
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, strControl)
                strControl = frmActProduct.Ctrl11_OL & vbCrLf
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, strControl)
            End If

            ' The control file is moved into MyUserLib. The earlier deletion there keeps File.Copy
            ' from failing on an existing file.
            File.Copy(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, frmActProduct.MyUserLib & frmActProduct.zCtrlFile)
            File.Delete(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile)

            ' Mirrors the eleven control lines under zAPPsCF. Some value names differ from the
            ' field names, such as Ctrl01_AP for Ctrl01_PD and Ctrl03_CD for Ctrl03_AT, so readers
            ' must use the names written here.
            Registry.SetValue(frmActProduct.zAPPsCF, "Ctrl01_AP", frmActProduct.Ctrl01_PD)
            Registry.SetValue(frmActProduct.zAPPsCF, "Ctrl02_SN", frmActProduct.iSerial)
            Registry.SetValue(frmActProduct.zAPPsCF, "Ctrl03_CD", frmActProduct.Ctrl03_AT)
            Registry.SetValue(frmActProduct.zAPPsCF, "Ctrl04_CD", frmActProduct.Ctrl04_PB)
            Registry.SetValue(frmActProduct.zAPPsCF, "Ctrl05_CD", frmActProduct.Ctrl05_CR)
            Registry.SetValue(frmActProduct.zAPPsCF, "Ctrl06_ST", frmActProduct.iStatus)
            Registry.SetValue(frmActProduct.zAPPsCF, "Ctrl07_OS", frmActProduct.iDriveId)
            Registry.SetValue(frmActProduct.zAPPsCF, "Ctrl08_WD", frmActProduct.ActDate)
            Registry.SetValue(frmActProduct.zAPPsCF, "Ctrl09_PP", frmActProduct.RegDate)
            Registry.SetValue(frmActProduct.zAPPsCF, "Ctrl10_XL", frmActProduct.Ctrl10_XL)
            Registry.SetValue(frmActProduct.zAPPsCF, "Ctrl11_OL", frmActProduct.Ctrl11_OL)

            ' The flag is set before the machine-level save. The result of SaveMachineLicense is
            ' not checked, so setup still returns True if that save fails.
            frmActProduct.PerformedInitSetup = True

            If frmActProduct.ProductIsLicensed Then
                SaveMachineLicense(True)
            Else
                SaveMachineLicense(False)
            End If
            Return True

        Catch ex As Exception
            ' The cleanup removes only the desktop copies. Files already placed in MyUserLib and
            ' registry values already written remain.
            MsgBox(frmActProduct.zAPPsError_1011A & " Universal Document Conversion Assistant" & vbCrLf & ex.Message, MsgBoxStyle.Critical, frmActProduct.zAPPsVersion)
            If File.Exists(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile) = True Then
                File.Delete(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile)
            End If
            If File.Exists(frmActProduct.UserDeskTop & frmActProduct.zActivated) = True Then
                File.Delete(frmActProduct.UserDeskTop & frmActProduct.zActivated)
            End If
            If File.Exists(frmActProduct.UserDeskTop & frmActProduct.zLicense) = True Then
                File.Delete(frmActProduct.UserDeskTop & frmActProduct.zLicense)
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Recomputes HDSerialNumber from PrimaryDrive using the same 8-digit, two-group format as
    ''' PerformInitialSetup. There is no error handling, so a failure in CreateObject or GetDrive
    ''' reaches the caller as an exception.
    ''' </summary>
    Public Function ReadDriveSerial() As Boolean

        frmActProduct.fso = CreateObject("Scripting.FileSystemObject")
        frmActProduct.drv = frmActProduct.fso.GetDrive(frmActProduct.PrimaryDrive)
        frmActProduct.HDSerialNumber = Left(Hex(frmActProduct.drv.SerialNumber).PadLeft(8, "0"c), 4) & "-" & Right(Hex(frmActProduct.drv.SerialNumber).PadLeft(8, "0"c), 4)
        ' The drive and file-system object references are dropped once the formatted serial is
        ' stored.
        frmActProduct.fso = Nothing
        frmActProduct.drv = Nothing

        ' The result is always True when the method returns, so callers cannot tell success from
        ' this value alone.
        Return True

    End Function


End Module
End Namespace
