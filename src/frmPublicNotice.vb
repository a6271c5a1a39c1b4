''' <summary>
''' Shows a notice before the program goes on: OK, or a registration dialog that returns Yes, closes
''' this form with DialogResult Yes. The end button, or cancelling the info dialog, stops the whole
''' program with End instead of returning a result.
''' </summary>
Public Class frmPublicNotice
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub BtnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEnd.Click
        End
    End Sub

    Private Sub BtnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnInfo.Click

        ' Any result other than Cancel comes back here, and focus returns to the OK button.
        Select Case frmPublicInfo.ShowDialog()
            Case Windows.Forms.DialogResult.Cancel
                End
        End Select

        BtnOK.Focus()
    End Sub

    Private Sub BtnRegist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRegist.Click
        Select Case frmPublicRegist.ShowDialog()
            Case Windows.Forms.DialogResult.Yes
                Me.DialogResult = Windows.Forms.DialogResult.Yes
                Me.Close()
        End Select
    End Sub

    Private Sub frmPublicNotice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call SetTabIndexAuto(Me)
    End Sub
End Class
