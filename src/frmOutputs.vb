' Dialog for editing one output button, chosen by the shared index IObuttonClicked. On load it
' opens over that button on frmIO and shows the stored title and type from frmMain.userIO. The
' title is saved to the model and copied onto the frmIO button only when OK is clicked, while the
' type is stored as soon as a different option button is checked.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Drawing2D


Friend Class frmOutputs
	Inherits System.Windows.Forms.Form
	
	Private Sub frmOutputs_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		tbTitle.Focus()
	End Sub
	
	Private Sub frmOutputs_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
		
        ' Opens at the clicked button's position, converted to screen coordinates.
        Me.Location = frmIO.PointToScreen(frmIO.cmdLaserOutputState(IObuttonClicked).Location)
        tbTitle.MaxLength = frmIO.IOtextSizeLimit
		Me.Text = "Output #" & Str(IObuttonClicked)
		tbTitle.Text = frmMain.userIO.outButton(IObuttonClicked).title
		' The stored type is used as an index into the optMomToggle option array.
		optMomToggle(frmMain.userIO.outButton(IObuttonClicked).type).Checked = True
	End Sub
	
	
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		frmMain.userIO.outButton(IObuttonClicked).title = tbTitle.Text
        frmIO.cmdLaserOutputState(IObuttonClicked).Text = tbTitle.Text
        Me.Close()
    End Sub
	
	Private Sub optMomToggle_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMomToggle.CheckedChanged
		If eventSender.Checked Then
            ' The checked button's array index becomes the stored type, the inverse of the lookup
            ' done on load.
            frmMain.userIO.outButton(IObuttonClicked).type = optMomToggle.GetIndex(eventSender)
		End If
	End Sub
End Class
