' Stand-in for Scripting.FileSystemObject (the Windows Script Runtime, a COM class not to be had
' here). RENLAVIO creates one and calls nothing on it.
Namespace Scripting
    Public Class FileSystemObject
    End Class
End Namespace
