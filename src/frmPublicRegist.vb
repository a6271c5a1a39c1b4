''' <summary>
''' Checks the e-mail address and registration key the user entered. When PribeZoSetRegist accepts
''' them, it switches the stored run mode to full and closes with DialogResult Yes.
''' </summary>
Friend Class frmPublicRegist
    ''' <summary>
    ''' Counts failed key attempts on this form. The fifth failure closes the form.
    ''' </summary>
    Private dRetryCount As Integer = 0

    Private Sub BtnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub frmPublicRegist_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call SetWindowCenter(Me)
        Call SetTabIndexAuto(Me)
    End Sub

    Private Sub BtnRegist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnRegist.Click

        ' Empty fields are checked before the address format, so the message names the first
        ' problem found.
        If TxtMailAddress.Text = "" Then
            Call MsgExclamation("メールアドレスを入力してください。")
            Exit Sub
        End If

        If TxtRegistKey.Text = "" Then
            Call MsgExclamation("登録キーを入力してください。")
            Exit Sub
        End If

        If IsValidMailAddress(TxtMailAddress.Text) = False Then
            Call MsgExclamation("メールアドレスが正しくありません。")
            Exit Sub
        End If

        Call Sleep(800)

        If PribeZoSetRegist(TxtRegistKey.Text, TxtMailAddress.Text) = True Then
            If bBeepFlag = True Then Beep()
            Call MsgInformation("ご登録頂き、有難う御座います。")

            'アプリケーションの起動モードを通常モードに変更
            Call SetRegProcessMode(APP_RUN_MODE_FULL)
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        Else
            If bBeepFlag = True Then Beep()
            Call MsgExclamation("入力されたキーが間違っています。キーは大文字と小文字を区別します。")
            Call Sleep(1500)
            TxtRegistKey.Text = ""
            dRetryCount += 1
            ' For example, after the fifth wrong key the count reaches 5, so the form closes
            ' without Yes and the notice form stays open.
            If dRetryCount >= 5 Then
                Call MsgExclamation("キーをお持ちでない場合は、登録をお願いします。")
                Me.Close()
            End If
        End If


    End Sub
End Class
