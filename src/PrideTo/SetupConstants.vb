Namespace PrideTo
Module SetupConstants
    Public Const sFso As String = "Scripting.FileSystemObject"
    Public Const sHyphen As String = "-"
    Public Const zEmpty As String = ""

    ' Stored before licensing: the invalid serial, the preset date and the expired status.
    Public Const SerialInvalid As String = "Holacomotaestajaye"
    Public Const PreSetToDate As String = "Pincha Pincha Pinchulina"
    Public Const StatusExpired As String = "Contreras Socarras"
    Public Const StatusRegistered As String = "Registered"

    ' The Word/PowerPoint preference value, its kept setting and its reset setting.
    Public Const zAPPsWrdPrefVal As String = "LicenseContent"
    Public Const PPTPerson As String = "None"
    Public Const WelcomeNote As String = "Welcome"

    ' Value names of the eleven control entries.
    Public Const Ctrl01_PD_Val As String = "Ctrl01_AP"
    Public Const Ctrl02_SN_Val As String = "Ctrl02_SN"
    Public Const Ctrl03_AT_Val As String = "Ctrl03_CD"
    Public Const Ctrl04_PB_Val As String = "Ctrl04_CD"
    Public Const Ctrl05_CR_Val As String = "Ctrl05_CD"
    Public Const Ctrl06_ST_Val As String = "Ctrl06_ST"
    Public Const Ctrl07_OS_Val As String = "Ctrl07_OS"
    Public Const Ctrl08_WD_Val As String = "Ctrl08_WD"
    Public Const Ctrl09_PP_Val As String = "Ctrl09_PP"
    Public Const Ctrl10_XL_Val As String = "Ctrl10_XL"
    Public Const Ctrl11_OL_Val As String = "Ctrl11_OL"
End Module
End Namespace
