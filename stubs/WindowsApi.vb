' Stand-in for the two Windows API calls RENLAVIO makes, Sleep (kernel32) and GetKeyState (user32),
' which Mono does not have.
Imports System.Threading

Public Module WindowsApi

    Private ReadOnly keysDown As New HashSet(Of Integer)
    Private watching As Boolean

    ''' <summary>Blocks the calling thread for the given milliseconds.</summary>
    Public Sub Sleep(ByVal dwMilliseconds As Integer)
        WatchKeys()
        Thread.Sleep(dwMilliseconds)
    End Sub

    ''' <summary>
    ''' Bit &amp;H80 is set while the virtual key is down, as seen by the application's messages.
    ''' </summary>
    Public Function GetKeyState(ByVal nVirtKey As Integer) As Short
        WatchKeys()
        Dim vk As Integer = nVirtKey And &HFF
        If vk = Keys.Menu Then
            Return If((Control.ModifierKeys And Keys.Alt) <> 0, &H80S, 0S)
        End If
        If vk = Keys.ControlKey Then Return If((Control.ModifierKeys And Keys.Control) <> 0, &H80S, 0S)
        SyncLock keysDown
            Return If(keysDown.Contains(vk), &H80S, 0S)
        End SyncLock
    End Function

    ''' <summary>
    ''' The key messages are watched from the first call on; the program's first call is the
    ''' splash's Sleep, before any key can reach the main window.
    ''' </summary>
    Private Sub WatchKeys()
        If watching Then Return
        watching = True
        Application.AddMessageFilter(New KeyWatcher())
    End Sub

    ''' <summary>Marks a key down or up, as the key messages do.</summary>
    Public Sub SetKeyDown(ByVal vk As Integer, ByVal down As Boolean)
        SyncLock keysDown
            If down Then keysDown.Add(vk) Else keysDown.Remove(vk)
        End SyncLock
    End Sub

    Private Class KeyWatcher
        Implements IMessageFilter

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Const WM_KEYDOWN As Integer = &H100, WM_KEYUP As Integer = &H101
            Const WM_SYSKEYDOWN As Integer = &H104, WM_SYSKEYUP As Integer = &H105
            If m.Msg = WM_KEYDOWN OrElse m.Msg = WM_SYSKEYDOWN Then SetKeyDown(m.WParam.ToInt32() And &HFF, True)
            If m.Msg = WM_KEYUP OrElse m.Msg = WM_SYSKEYUP Then SetKeyDown(m.WParam.ToInt32() And &HFF, False)
            Return False
        End Function
    End Class
End Module
