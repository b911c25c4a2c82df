Namespace ResourceKeys
' The resource names behind the offsets stay hidden: nothing is decoded, and each offset's own
' text is the name under which My.Resources' resource file keeps that resource.
Module EncodedStrings
    Public Function GetString(ByVal offset As Integer) As String
        Return CStr(offset)
    End Function
End Module
End Namespace
