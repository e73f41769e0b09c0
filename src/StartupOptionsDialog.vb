''' <summary>
''' Edits the startup-mode and edit-lock entries in My.Settings directly as controls change, rather
''' than on OK. Load snapshots the original values into the old* fields, and Cancel writes them
''' back, so changes stay only when the dialog closes with OK. The startingUp flag marks the window
''' in which Load fills the controls. Toggling the lock and changing the password both go through
''' the shared PwdDialog instance, compare its text to the stored password, and push the lock state
''' to frmMain.setEditLocking.
''' </summary>
Public Class StartupOptionsDialog

    ''' <summary>
    ''' Values captured in Load; Cancel restores all five from these.
    ''' </summary>
    Dim oldTrig As Boolean
    Dim oldRun As Boolean
    Dim oldXTC As Boolean
    Dim oldLock As Boolean
    Dim oldPwd As String

    ''' <summary>
    ''' True only while Load is setting control states, so the lock handler ignores that period.
    ''' </summary>
    Public startingUp As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Restore the original settings, and the window's locking if the dialog changed it.
        If My.Settings.lockEditing <> oldLock Then frmMain.setEditLocking(oldLock)
        ' Runs after the frmMain check above, because that check compares the still-modified
        ' lockEditing against the snapshot.
        With My.Settings
            .startupInTrigMode = oldTrig
            .startupInRunMode = oldRun
            .startupInXTCmode = oldXTC
            .lockEditing = oldLock
            .lockEditPwd = oldPwd
        End With
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub LockEditCheckBox_Click(ByVal sender As Object, _
                                       ByVal e As System.EventArgs) _
                                       Handles LockEditCheckBox.Click
        ' Skips the password prompt while Load is filling in the controls.
        If startingUp Then Return
        ' Kept so a failed password leaves lockEditing as it was before this click.
        Dim current As Boolean = My.Settings.lockEditing
        My.Settings.lockEditing = LockEditCheckBox.Checked
        PwdDialog.Text = ("Enter password")
        PwdDialog.ShowDialog()
        ' Both toggling on and toggling off require the stored password.
        If PwdDialog.TextBox1.Text = My.Settings.lockEditPwd Then
            ' Then we are endorsed so make the change official and don't react to the DialogResult.
            LockEditCheckBox.Checked = Not LockEditCheckBox.Checked
            My.Settings.lockEditing = LockEditCheckBox.Checked
        Else
            MsgBox("Invalid password", MsgBoxStyle.Exclamation, "Password not recognized")
            My.Settings.lockEditing = current
        End If
        ' Runs on both branches, so the main window always matches the final setting.
        frmMain.setEditLocking(My.Settings.lockEditing)
    End Sub

    Private Sub RunModeButton_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles RunModeButton.CheckedChanged
        My.Settings.startupInRunMode = RunModeButton.Checked
    End Sub

    Private Sub TriggerModeButton_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles TriggerModeButton.CheckedChanged
        My.Settings.startupInTrigMode = TriggerModeButton.Checked
    End Sub

    Private Sub XTCmodeButton_CheckedChanged(ByVal sender As System.Object, _
                                             ByVal e As System.EventArgs) Handles XTCmodeButton.CheckedChanged
        My.Settings.startupInXTCmode = XTCmodeButton.Checked
    End Sub

    Private Sub NoStartupOptionsButton_CheckedChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles NoStartupOptionsButton.CheckedChanged
        ' Only acts when this option becomes checked; unchecking it leaves the other modes to
        ' their own handlers.
        If NoStartupOptionsButton.Checked Then
            My.Settings.startupInTrigMode = False : My.Settings.startupInRunMode = False : My.Settings.startupInXTCmode = False
        End If
    End Sub

    Private Sub StartupOptionsDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        startingUp = True

        With My.Settings
            oldTrig = .startupInTrigMode : oldRun = .startupInRunMode : oldXTC = .startupInXTCmode : oldLock = .lockEditing : oldPwd = .lockEditPwd
            LockEditCheckBox.Checked = .lockEditing
            TriggerModeButton.Checked = .startupInTrigMode
            RunModeButton.Checked = .startupInRunMode
            XTCmodeButton.Checked = .startupInXTCmode
            ' While editing is locked, the startup mode can't be changed here until the lock is
            ' removed.
            NoStartupOptionsButton.Enabled = Not .lockEditing
            RunModeButton.Enabled = Not .lockEditing
            TriggerModeButton.Enabled = Not .lockEditing
            XTCmodeButton.Enabled = Not .lockEditing
            ' With no mode set, this checks None, and its handler clears the three flags again,
            ' which changes nothing.
            If Not .startupInRunMode And Not .startupInTrigMode And Not .startupInXTCmode Then NoStartupOptionsButton.Checked = True
        End With

        startingUp = False
    End Sub

    Private Sub ChangePwdButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangePwdButton.Click
        ' If we have a password set, ask for it.
        Dim dlg As PwdDialog = PwdDialog
        ' The existing password is asked for only when one is stored; a mismatch returns with
        ' nothing changed.
        If Not My.Settings.lockEditPwd = "" Then
            dlg.Text = "Enter existing password:"
            dlg.ShowDialog()
            If dlg.TextBox1.Text <> My.Settings.lockEditPwd Then
                MsgBox(("Invalid password"), MsgBoxStyle.Exclamation, "Password not recognized")
                Return
            End If
        End If
        dlg.Text = "Enter new password"
        dlg.TextBox1.Focus()
        dlg.ShowDialog()

        ' The dialog's result is not checked, so whatever is in the box when it closes becomes the
        ' new password.
        My.Settings.lockEditPwd = dlg.TextBox1.Text
    End Sub
End Class
