''' <summary>
''' Shows a splash panel that fills its title, version and licence labels from the application's
''' assembly info, paints itself, waits two seconds and closes. A mouse press on the form, its
''' panels or its labels also closes it.
''' </summary>
Public NotInheritable Class frmSplash

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' An empty Title falls back to the assembly name without its extension.
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        'Initialize all of the text displayed on the About Box.
        Version.Text = "Arbitrary Pulse Generator v" _
         & My.Application.Info.Version.Major & "." & _
         My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build

        Copyright.Text = My.Application.Info.Copyright
        lblLicensedTo.Text = haspUserName

        AddHandler lblLicensedTo.MouseDown, AddressOf frmSplash_MouseDown
        AddHandler Copyright.MouseDown, AddressOf frmSplash_MouseDown
        AddHandler Panel1.MouseDown, AddressOf frmSplash_MouseDown
        AddHandler Panel2.MouseDown, AddressOf frmSplash_MouseDown
        AddHandler Panel3.MouseDown, AddressOf frmSplash_MouseDown
        AddHandler ApplicationTitle.MouseDown, AddressOf frmSplash_MouseDown

        ' Show and Refresh paint the form before the wait, because the Load handler has not yet
        ' returned.
        Me.Show()
        Me.Refresh()

        Try
            Sleep(2000)
            Me.Close()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmSplash_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseDown
        Me.Close()
    End Sub
End Class
