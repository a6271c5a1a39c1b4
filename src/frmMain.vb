''' <summary>
''' Main window. Its ImageList ilAppLogo holds the application logo that frmPublicAbout shows; its
''' Help menu opens the overview, the terms and the About dialog, each in a new instance.
''' </summary>
Public Class frmMain

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ShowTitle()
    End Sub

    ''' <summary>
    ''' The title carries the trial mark while the copy is unregistered.
    ''' </summary>
    Private Sub ShowTitle()
        Me.Text = My.Application.Info.Title
        If IsRegisted = False Then Me.Text = Me.Text & TITLE_STRING_TRIAL
    End Sub

    Private Sub MnuReadme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuReadme.Click
        Using frmInfo As New frmPublicInfo
            frmInfo.dActionMode = FRM_INFO_MODE_INFORMATION
            frmInfo.sInputFileName = APP_README_FILE
            frmInfo.ShowDialog(Me)
        End Using
    End Sub

    Private Sub MnuLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLicense.Click
        Using frmInfo As New frmPublicInfo
            frmInfo.dActionMode = FRM_INFO_MODE_PERMISSION_REDISP
            frmInfo.ShowDialog(Me)
        End Using
    End Sub

    Private Sub MnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAbout.Click
        ' A Yes from About means the copy was registered from its 新規登録 button.
        Using frmAbout As New frmPublicAbout
            If frmAbout.ShowDialog(Me) = System.Windows.Forms.DialogResult.Yes Then Call ShowTitle()
        End Using
    End Sub

End Class
