' Stand-in for Windows' scripting runtime, a COM server this machine lacks: CreateObject finds
' FileSystemObject by its ProgId. There is no volume serial to read here, so the environment
' variable VOLUME_SERIAL (hexadecimal) gives the drive's serial; unset, the drive is not ready.
Namespace Scripting
<System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject
    Public Function GetDrive(ByVal driveSpec As String) As Drive
        Dim serial As String = Environment.GetEnvironmentVariable("VOLUME_SERIAL")
        If String.IsNullOrEmpty(serial) Then
            Throw New IO.IOException("Drive " & driveSpec & " is not ready (VOLUME_SERIAL is not set)")
        End If
        Return New Drive With {.SerialNumber = Integer.Parse(serial, Globalization.NumberStyles.HexNumber)}
    End Function
End Class

Public Class Drive
    Public SerialNumber As Integer
End Class
End Namespace
