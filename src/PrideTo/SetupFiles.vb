' Resets and rebuilds the program's activation records. It clears leftover activation, license and
' control files from the desktop and the user library folder, copies in the master license files,
' and builds a machine id from the primary drive's volume serial. SetupFilesOk then fills the
' shared fields on frmActProduct and encrypts them with a Simple3Des instance keyed by the
' password from GetPword. It writes the results both to a control file and to the registry. Files
' are built on the desktop, then copied to the library folder and deleted from the desktop, while
' GetDriveId recomputes only the machine id.
Option Explicit On
Imports System.IO
Imports System.Security.Permissions

Namespace PrideTo
Module SetupFiles
    ''' <summary>
    ''' Returns True once every step has run, and False after a message box when either master file
    ''' is missing or any step throws. It reads frmActProduct.ProductIsLicensed, zSerial, softDate,
    ''' LicDate and the path fields, so those must be set before the call.
    ''' </summary>
    Public Function SetupFilesOk() As Boolean
        Try
            ' Creating the library folder first lets the later copies into it succeed on a first
            ' run.
            If Not IO.Directory.Exists(frmActProduct.MyUserLib) Then
                IO.Directory.CreateDirectory(frmActProduct.MyUserLib)
            End If

            ' Stale desktop files are removed so that the File.Copy calls below, which do not
            ' overwrite, do not throw. This also lets the control file be rebuilt from scratch.
            If IO.File.Exists(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile) Then
                IO.File.Delete(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile)
            End If

            If IO.File.Exists(frmActProduct.UserDeskTop & frmActProduct.zActivated) Then
                IO.File.Delete(frmActProduct.UserDeskTop & frmActProduct.zActivated)
            End If

            If IO.File.Exists(frmActProduct.UserDeskTop & frmActProduct.zLicense) Then
                IO.File.Delete(frmActProduct.UserDeskTop & frmActProduct.zLicense)
            End If


            ' Old copies in the library folder are removed for the same reason, since each later
            ' File.Copy into it would throw if its target still existed.
            If IO.File.Exists(frmActProduct.MyUserLib & frmActProduct.zCtrlFile) Then
                IO.File.Delete(frmActProduct.MyUserLib & frmActProduct.zCtrlFile)
            End If

            If IO.File.Exists(frmActProduct.MyUserLib & frmActProduct.zLicense) Then
                IO.File.Delete(frmActProduct.MyUserLib & frmActProduct.zLicense)
            End If


            If IO.File.Exists(frmActProduct.MyUserLib & frmActProduct.zWfile) Then
                IO.File.Delete(frmActProduct.MyUserLib & frmActProduct.zWfile)
            End If

            If IO.File.Exists(frmActProduct.MyUserLib & frmActProduct.zActivated) Then
                IO.File.Delete(frmActProduct.MyUserLib & frmActProduct.zActivated)
            End If

            ' Both master files must exist, or the user is told to reload and nothing further is
            ' written. The work file is copied to the desktop under the activated name, to be
            ' dated and then moved to the library below.
            If IO.File.Exists(frmActProduct.zPfMstr & frmActProduct.zLicense) _
                And IO.File.Exists(frmActProduct.zPfMstr & frmActProduct.zWfile) Then

                File.Copy(frmActProduct.zPfMstr & frmActProduct.zWfile, frmActProduct.UserDeskTop & frmActProduct.zActivated)
                File.Copy(frmActProduct.zPfMstr & frmActProduct.zLicense, frmActProduct.MyUserLib & frmActProduct.zLicense)
            Else
                MsgBox(My.Resources.Error_Reload, MsgBoxStyle.Critical, frmActProduct.zAPPsVersion)
                Return False
            End If

            ' The drive is reached through a late-bound object created from sFso. Both references
            ' are released once the serial string is built.
            frmActProduct.fso = CreateObject(sFso)
            frmActProduct.drv = frmActProduct.fso.GetDrive(frmActProduct.PrimaryDrive)
            ' Hex of serial &H1A2B3C4D is "1A2B3C4D", giving "1A2B" & sHyphen & "3C4D". Fewer than
            ' eight hex digits are padded with leading zeros, so &H5A3 gives "0000" & sHyphen & "05A3".
            frmActProduct.HDSerialNumber = Left(Hex(frmActProduct.drv.SerialNumber).PadLeft(8, "0"c), 4) _
                            & sHyphen _
                            & Right(Hex(frmActProduct.drv.SerialNumber).PadLeft(8, "0"c), 4)

            frmActProduct.fso = Nothing
            frmActProduct.drv = Nothing

            ' These defaults describe an unlicensed install: invalid serial, expired status,
            ' preset registration date, and an activation date taken from softDate before it
            ' changes. When licensed, softDate becomes today, so ActDate keeps the earlier
            ' softDate while RegDate holds today's date.
            frmActProduct.ProdSerial = SerialInvalid
            frmActProduct.MachineAddr = frmActProduct.HDSerialNumber
            frmActProduct.ActDate = CStr(frmActProduct.softDate)
            frmActProduct.RegDate = PreSetToDate
            frmActProduct.ProdStatus = StatusExpired
            If frmActProduct.ProductIsLicensed Then
                frmActProduct.softDate = Date.Today
                frmActProduct.ProdSerial = frmActProduct.zSerial
                frmActProduct.RegDate = CStr(frmActProduct.softDate)
                frmActProduct.ProdStatus = StatusRegistered
            End If

            ' Both preference values are read before initzAPPsRegistry overwrites them. A licensed
            ' user whose value was PPTPerson gets it restored, while unlicensed users keep the
            ' reset values.
            Dim WRDPWasPref As String = CStr(My.Computer.Registry.GetValue(frmActProduct.zAPPsWrdPref, zAPPsWrdPrefVal, Nothing))
            Dim PPTPWasPref As String = CStr(My.Computer.Registry.GetValue(frmActProduct.zAPPsPPTPref, zAPPsWrdPrefVal, Nothing))
            initzAPPsRegistry()
            If frmActProduct.ProductIsLicensed Then
                If WRDPWasPref = PPTPerson Then
                    My.Computer.Registry.SetValue(frmActProduct.zAPPsWrdPref, zAPPsWrdPrefVal, PPTPerson)
                End If
                If PPTPWasPref = PPTPerson Then
                    My.Computer.Registry.SetValue(frmActProduct.zAPPsPPTPref, zAPPsWrdPrefVal, PPTPerson)
                End If
                ' The activated file's modified time records LicDate when licensed and softDate
                ' otherwise.
                System.IO.File.SetLastWriteTime(frmActProduct.UserDeskTop & frmActProduct.zActivated, frmActProduct.LicDate)
            Else
                System.IO.File.SetLastWriteTime(frmActProduct.UserDeskTop & frmActProduct.zActivated, frmActProduct.softDate)
            End If

            'Must set datafile last write time before copy. Copy of file has same date as original.

            File.Copy(frmActProduct.UserDeskTop & frmActProduct.zActivated, frmActProduct.MyUserLib & frmActProduct.zActivated)
            File.Delete(frmActProduct.UserDeskTop & frmActProduct.zActivated)

            ' One Simple3Des instance keyed by the GetPword result encrypts all five stored
            ' values. ActDate and RegDate are overwritten with their encrypted forms, so after
            ' this point those fields no longer hold plain dates.
            Dim zPword As String = GetPword()
            Dim zSimple3Des As New Simple3Des(zPword)
            frmActProduct.iSerial = zSimple3Des.EncryptData(frmActProduct.ProdSerial)
            frmActProduct.iDriveId = zSimple3Des.EncryptData(frmActProduct.MachineAddr)
            frmActProduct.ActDate = zSimple3Des.EncryptData(frmActProduct.ActDate)
            frmActProduct.RegDate = zSimple3Des.EncryptData(frmActProduct.RegDate)
            frmActProduct.iStatus = zSimple3Des.EncryptData(frmActProduct.ProdStatus)
            zPword = Nothing

            ' The control file is built by appending, which fixes its order at eleven lines, each
            ' starting with its Ctrl prefix. The second, sixth, seventh, eighth and ninth lines
            ' also carry the encrypted serial, status, drive id, activation date and registration
            ' date.
            If Not File.Exists(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile) Then
                Dim zstr As String = Nothing
                zstr = frmActProduct.Ctrl01_PD + System.Environment.NewLine
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, zstr)
                zstr = frmActProduct.Ctrl02_SN + frmActProduct.iSerial + System.Environment.NewLine
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, zstr)
                zstr = frmActProduct.Ctrl03_AT + System.Environment.NewLine
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, zstr)
                zstr = frmActProduct.Ctrl04_PB + System.Environment.NewLine
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, zstr)
                zstr = frmActProduct.Ctrl05_CR + System.Environment.NewLine
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, zstr)
                zstr = frmActProduct.Ctrl06_ST + frmActProduct.iStatus + System.Environment.NewLine
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, zstr)
                zstr = frmActProduct.Ctrl07_OS + frmActProduct.iDriveId + System.Environment.NewLine
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, zstr)
                zstr = frmActProduct.Ctrl08_WD + frmActProduct.ActDate + System.Environment.NewLine
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, zstr)
                zstr = frmActProduct.Ctrl09_PP + frmActProduct.RegDate + System.Environment.NewLine
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, zstr)
                zstr = frmActProduct.Ctrl10_XL + System.Environment.NewLine
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, zstr)
                zstr = frmActProduct.Ctrl11_OL + System.Environment.NewLine
                File.AppendAllText(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, zstr)
            End If

            ' The finished control file moves to the library folder, and the desktop copy is
            ' deleted.
            File.Copy(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile, frmActProduct.MyUserLib & frmActProduct.zCtrlFile)
            File.Delete(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile)

            ' The same eleven values are mirrored into the zAPPsCF registry key, with the
            ' encrypted fields in the same slots as in the control file.
            My.Computer.Registry.SetValue(frmActProduct.zAPPsCF, Ctrl01_PD_Val, frmActProduct.Ctrl01_PD)
            My.Computer.Registry.SetValue(frmActProduct.zAPPsCF, Ctrl02_SN_Val, frmActProduct.iSerial)
            My.Computer.Registry.SetValue(frmActProduct.zAPPsCF, Ctrl03_AT_Val, frmActProduct.Ctrl03_AT)
            My.Computer.Registry.SetValue(frmActProduct.zAPPsCF, Ctrl04_PB_Val, frmActProduct.Ctrl04_PB)
            My.Computer.Registry.SetValue(frmActProduct.zAPPsCF, Ctrl05_CR_Val, frmActProduct.Ctrl05_CR)
            My.Computer.Registry.SetValue(frmActProduct.zAPPsCF, Ctrl06_ST_Val, frmActProduct.iStatus)
            My.Computer.Registry.SetValue(frmActProduct.zAPPsCF, Ctrl07_OS_Val, frmActProduct.iDriveId)
            My.Computer.Registry.SetValue(frmActProduct.zAPPsCF, Ctrl08_WD_Val, frmActProduct.ActDate)
            My.Computer.Registry.SetValue(frmActProduct.zAPPsCF, Ctrl09_PP_Val, frmActProduct.RegDate)
            My.Computer.Registry.SetValue(frmActProduct.zAPPsCF, Ctrl10_XL_Val, frmActProduct.Ctrl10_XL)
            My.Computer.Registry.SetValue(frmActProduct.zAPPsCF, Ctrl11_OL_Val, frmActProduct.Ctrl11_OL)

            ' PerformedInitSetup is set before SetLocalHKEY runs. The result of SetLocalHKEY is
            ' not checked, so a failure to write that key still lets setup return True.
            frmActProduct.PerformedInitSetup = True
            If frmActProduct.ProductIsLicensed Then
                SetLocalHKEY(True)
            Else
                SetLocalHKEY(False)
            End If
            Return True
        Catch ex As Exception
            ' Only the desktop files are removed here. Files already copied into the library
            ' folder, and registry values already written, stay in place.
            MsgBox(My.Resources.Error_SetupFileError & ControlChars.NewLine & ex.Message, MsgBoxStyle.Critical, frmActProduct.zAPPsVersion)
            If IO.File.Exists(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile) Then
                IO.File.Delete(frmActProduct.UserDeskTop & frmActProduct.zCtrlFile)
            End If

            If IO.File.Exists(frmActProduct.UserDeskTop & frmActProduct.zActivated) Then
                IO.File.Delete(frmActProduct.UserDeskTop & frmActProduct.zActivated)
            End If

            If IO.File.Exists(frmActProduct.UserDeskTop & frmActProduct.zLicense) Then
                IO.File.Delete(frmActProduct.UserDeskTop & frmActProduct.zLicense)
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the five encrypted values under HKEY_LM_CF_Path when activated, or sets them to
    ''' zEmpty otherwise. A failed permission demand or any write error jumps to nosuch, clears the
    ''' error and returns False, and writes made before the error remain.
    ''' </summary>
    Private Function SetLocalHKEY(ByVal activated As Boolean) As Boolean
        On Error GoTo nosuch
        Dim rp As New System.Security.Permissions.RegistryPermission _
        (RegistryPermissionAccess.Read, frmActProduct.HKEY_LM_CF_Path)
        rp.Demand()
        If activated Then
            My.Computer.Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, Ctrl02_SN_Val, frmActProduct.iSerial)
            My.Computer.Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, Ctrl06_ST_Val, frmActProduct.iStatus)
            My.Computer.Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, Ctrl07_OS_Val, frmActProduct.iDriveId)
            My.Computer.Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, Ctrl08_WD_Val, frmActProduct.ActDate)
            My.Computer.Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, Ctrl09_PP_Val, frmActProduct.RegDate)
        Else
            My.Computer.Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, Ctrl02_SN_Val, zEmpty)
            My.Computer.Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, Ctrl06_ST_Val, zEmpty)
            My.Computer.Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, Ctrl07_OS_Val, zEmpty)
            My.Computer.Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, Ctrl08_WD_Val, zEmpty)
            My.Computer.Registry.SetValue(frmActProduct.HKEY_LM_CF_Path, Ctrl09_PP_Val, zEmpty)
        End If
        Return True
nosuch:
        Err.Clear()
        Return False
    End Function

    ''' <summary>
    ''' Resets both preference keys to WelcomeNote plus a fixed extra name and value pair. On Error
    ''' Resume Next skips any write that fails, so no error reaches the caller from here.
    ''' </summary>
    Private Sub initzAPPsRegistry()
        On Error Resume Next
        My.Computer.Registry.SetValue(frmActProduct.zAPPsWrdPref, zAPPsWrdPrefVal, WelcomeNote)
        My.Computer.Registry.SetValue(frmActProduct.zAPPsWrdPref, "LNOE5E4HWIRTBGRZXUW3P5O", "WNUV5P8YKUZVOTZDZPN4O0")
        My.Computer.Registry.SetValue(frmActProduct.zAPPsPPTPref, zAPPsWrdPrefVal, WelcomeNote)
        My.Computer.Registry.SetValue(frmActProduct.zAPPsPPTPref, "LNOE5E4HWIRTBGRZXUW3P5O", "WNUV5P8YKUZVOTZDZPN4O0")
    End Sub

    ''' <summary>
    ''' Reads an encrypted string from the registry under HKEY_LM_Path and decrypts it with a
    ''' Simple3Des built from a fixed key. The decrypted result is the key for every value
    ''' SetupFilesOk encrypts.
    ''' </summary>
    Private Function GetPword() As String
        Dim zPword As String
        Dim zSimple3Des As New Simple3Des("YOUR_ENCRYPTION_KEY")
        zPword = CStr(My.Computer.Registry.GetValue(frmActProduct.HKEY_LM_Path, zEmpty, Nothing))
        Dim zDecrypted As String = zSimple3Des.DecryptData(zPword)
        zPword = Nothing
        Return zDecrypted
    End Function

    'Collect and or update System Parameters for this Program
    Public Function GetDriveId() As Boolean
        ' Recomputes HDSerialNumber the same way SetupFilesOk does, without touching files or the
        ' registry. It returns True whenever the drive lookup succeeds, and any exception from
        ' that lookup propagates to the caller.
        frmActProduct.fso = CreateObject(sFso)
        frmActProduct.drv = frmActProduct.fso.GetDrive(frmActProduct.PrimaryDrive)

        frmActProduct.HDSerialNumber = Left(Hex(frmActProduct.drv.SerialNumber).PadLeft(8, "0"c), 4) _
                        & sHyphen _
                        & Right(Hex(frmActProduct.drv.SerialNumber).PadLeft(8, "0"c), 4)
        frmActProduct.fso = Nothing
        frmActProduct.drv = Nothing

        Return True
    End Function

End Module
End Namespace
