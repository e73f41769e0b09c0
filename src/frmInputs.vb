Option Strict Off
Option Explicit On
Imports System

Partial Friend Class frmInputs
	Inherits System.Windows.Forms.Form

	Private Sub frmInputs_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		tbTitle.Focus()
	End Sub
	
	Private Sub frmInputs_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		With frmIO
			' Puts this dialog over the clicked input button on frmIO. IObuttonClicked must
			' already hold that button's index before the form loads.
			Me.Location = .PointToScreen(.cmdLaserInputState(IObuttonClicked).Location)
			Me.Text = "Input #" & Str(IObuttonClicked)
			' Limits the title to frmIO's size limit, so a saved title never exceeds that length.
			tbTitle.MaxLength = .IOtextSizeLimit
			tbTitle.Text = frmMain.userIO.inButton(IObuttonClicked).title
		End With
	End Sub
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		
		' Writes the edited title to the stored user I/O data and to the button caption, so they
		' stay the same.
		frmMain.userIO.inButton(IObuttonClicked).title = tbTitle.Text
		frmIO.cmdLaserInputState(IObuttonClicked).Text = tbTitle.Text
		Me.Close()
	End Sub
End Class
