''' <summary>
''' Holds state that the rest of the program shares: hardware and abort flags, mouse and selection
''' state, an undo list, the point clipboard, plotting constants and Win32 declarations.
''' set_defaults resets the time scale and undo pointer. saveFile wraps the form's save dialog and
''' returns an empty string when no name is chosen. delay waits by pumping Windows messages until a
''' timer flag or the abort flag is raised.
''' </summary>
Module Globals_Renamed


    Public dirty As Boolean = False


#Region "Output scaling definitions"
    Public Const WU_LOGPIXELSX As Short = 88
    Public Const WU_LOGPIXELSY As Short = 90
    Public Const MAXPOINTS As Short = 32000
    Public Const VERTICAL_RES As Short = 10000
    Public Const X_PLOT_OFFSET As Short = 5
    Public Const Y_PLOT_OFFSET As Short = 5
    ''' <summary>
    ''' Four raw points per plotted point gives 4 × 32000 = 128000, which is beyond Short's range,
    ''' so this constant is an Integer.
    ''' </summary>
    Public Const MAXRAWPOINTS As Integer = 4 * MAXPOINTS
    Public Const MAXDUTYCYCLE As Double = 0.9 'max 90% duty cycle
    Public xScale, yScale As Double
    Public dutyCycle As Single
    Public maxPW As Integer
    Public currentRunningTab As Integer
#End Region

    Public Const MAXCLIPPOINTS As Integer = 4 * MAXPOINTS
    Public undoList() As Point
    Public undoListPtr As Short
    Public numUndos As Short

    Public Sub set_defaults()
        ' This routine sets the basic constants to default values useful

        xScale = 1.0
        ' Get default timeScale
        timeScale = 1.0
        ' Make default number of time divisions = 10...  .1 = 1 div, 1 = 10 div etc
        frmMain.hscrlTimeLine.Maximum = CInt(10 + frmMain.hscrlTimeLine.LargeChange - 1)

        undoListPtr = 0
    End Sub

#Region "File Routines"
    Public Function saveFile(ByRef Path As String, Optional ByRef strFilter As String = "") As String
        Dim f As System.Windows.Forms.SaveFileDialog

        ' This dialog is shared by the form, so each branch sets DefaultExt.
        f = frmMain.SaveFileDialog1
        ' An empty filter selects the pulse-file defaults; any other filter is used as given, with
        ' no default extension.
        If strFilter = "" Then
            f.DefaultExt = "pul"
            f.Filter = "Pulse files | *.pul"
            f.Title = "Save pulse file as..."
        Else
            f.DefaultExt = ""
            f.Filter = strFilter
            f.Title = "Save file as..."
        End If

        Try
            ' Both Cancel and any exception from the dialog give an empty string, so callers must
            ' treat "" as no file chosen.
            If f.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
                saveFile = ""
            Else
                saveFile = f.FileName
            End If
        Catch ex As Exception
            saveFile = ""
        End Try
    End Function

    Public Function openFile(ByRef Path As String, Optional ByRef strFilter As String = "") As String
        Return ""
    End Function

    Public fso As New Scripting.FileSystemObject

#End Region

    Public Sub delay(ByRef timeDelay As Double)

        ' A zero delay returns at once without touching the timer.
        If timeDelay <> 0.0 Then
            delay_timeout = False
            ' timeDelay is in seconds and Interval is in milliseconds, so 0.25 s becomes 250 ms.
            frmMain.Timer1.Interval = timeDelay * 1000
            frmMain.Timer1.Enabled = True
            ' Neither flag is set inside this sub, so the loop ends only when handlers that run
            ' through DoEvents set delay_timeout or abort; the timer is disabled afterwards.
            While Not delay_timeout And Not abort
                Application.DoEvents()
            End While
            frmMain.Timer1.Enabled = False
        End If
    End Sub

    Public hdwrExists As Boolean
    Public doingSelection As Boolean
    Public abort As Boolean
    Public tabChangeActive As Boolean
    Public clickedTab As Integer
    Public _enableRemoteSel As Boolean
    Public Structure optData
        Dim lastPulsePoint As Integer
        Dim rememberPulse As Short
    End Structure

    Public opt As optData

#Region "Constants and Enumerations"
    Public Const DISABLE_BUTTON As Short = 0
    Public Const MOM_BUTTON As Short = 1
    Public Const TOGGLE_BUTTON As Short = 2

    Public Enum outputButtonTypes
        ''' <summary>
        ''' Maps each button behaviour onto the constants above, so input, tactil and latching equal
        ''' 0, 1 and 2.
        ''' </summary>
        input = DISABLE_BUTTON
        tactil = MOM_BUTTON
        latching = TOGGLE_BUTTON
    End Enum

    Public mousePos, mouseDownPt, mouseUpPt, lineMidPoint As Point
    Public mouseClicked As Short
    Public mouseReleased As Boolean
    Public currentDataPoint As Integer
    Public dispPulseStart, dispPulseEnd As Integer
    Public pointUnderCursor As pulsePoint
    Public IObuttonClicked As Short
    Public lineUnderCursor As Integer
    Public pulseWidth As Integer

#End Region

    Public timeScale As Single
    Public timeLabel As String
    Public timeFormat As String
    Public delay_timeout As Boolean

#Region "API"
    Public Const VK_CONTROL As Integer = &H11
    Public Const VK_LEFT As Integer = &H25
    Public Const VK_UP As Integer = &H26
    Public Const VK_RIGHT As Integer = &H27
    Public Const VK_DOWN As Integer = &H28
    Public Declare Function GetDC Lib "user32" Alias "GetDC" (ByVal hwnd As Integer) As Integer
    Public Declare Function ReleaseDC Lib "user32" Alias "ReleaseDC" (ByVal hwnd As Integer, ByVal hdc As Integer) As Integer
    Public Declare Function GetDeviceCaps Lib "gdi32" Alias "GetDeviceCaps" (ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
#End Region

#Region "points and lines"
    Public ptIsOnLine As New rangeDef

    Public selectedPoints As New System.Collections.Generic.List(Of pulsePoint)

    Public theClipboard As New System.Collections.Generic.List(Of pulsePoint)

    Public recycleMode As Boolean = False

#End Region

End Module
