Namespace Quatevik
Public Class frmAbout

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The caption and label read the assembly's title and version at load, so they follow the
        ' project's assembly info.
        Me.Text = "About " & My.Application.Info.Title
        lbl_about.Text = My.Application.Info.Title & vbCrLf & "Version " & My.Application.Info.Version.ToString()
    End Sub

    Private Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btn_ok.Click
        Me.Close()
    End Sub

End Class
End Namespace
