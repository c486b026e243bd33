Public Class frmSplash

    ''' <summary>
    ''' Shows the program's version read from the assembly. The caller writes "Version non
    ''' identifiable" itself when showing the window fails.
    ''' </summary>
    Private Sub frmSplash_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            LblVersion.Text = "Version " & My.Application.Info.Version.ToString
        Catch ex As Exception
            LblVersion.Text = "Version non identifiable"
        End Try
        LblCopyright.Text = "2016 - " & Date.Now.Year.ToString
    End Sub

    Private Sub Fermer(sender As Object, e As EventArgs) Handles BtnOK.Click, LblTitre.Click, LblVersion.Click, LblCopyright.Click, Me.Click
        Me.Close()
    End Sub

End Class
