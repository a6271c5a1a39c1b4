Imports System.Windows.Forms
Imports Xunit

''' <summary>The registration dialog frmPublicRegist. No valid key is made: the licence check stays in force.</summary>
Public Class PublicRegistTests

    ''' <summary>
    ''' This message is expected once after each refused key in the five-attempt test.
    ''' </summary>
    Private Const WRONG_KEY_MSG As String = "入力されたキーが間違っています。キーは大文字と小文字を区別します。"

    <Fact>
    Public Sub MissingMailMissingKeyAndMalformedMailEachWarnAndRegisterNothing()
        Dim seen As New List(Of String)
        OnUiThread(
            Sub()
                FreshRegistry()
                Using driver As New DialogDriver(), regist As New frmPublicRegist()
                    driver.Answer(Of frmPublicRegist)(
                        Sub(f)
                            ' Each pair is a mail address and a key: missing mail, missing key,
                            ' then a mail without "@". Each click must raise exactly one warning,
                            ' in that order.
                            For Each entry As String() In {({"", "ABCDEF"}), ({"user@example.com", ""}), ({"user.example.com", "ABCDEF"})}
                                f.TxtMailAddress.Text = entry(0)
                                f.TxtRegistKey.Text = entry(1)
                                f.BtnRegist.PerformClick()
                            Next
                            ' BtnClose ends the modal loop, so ShowDialog returns and Seen can be
                            ' read.
                            f.BtnClose.PerformClick()
                        End Sub)
                    regist.ShowDialog()
                    seen.AddRange(driver.Seen)
                End Using
            End Sub)

        ' Seen holds the dialog itself, then one warning per attempt, which shows that no attempt
        ' went past its input check.
        Assert.Equal({"frmPublicRegist", "メールアドレスを入力してください。", "登録キーを入力してください。", "メールアドレスが正しくありません。"}, seen)
        Assert.False(IsRegisted)
        ' An empty registration date means nothing was stored for these attempts.
        Assert.Equal("", GetRegString2(REG_ENT_REG_DATE, REG_KEY_COMMON))
    End Sub

    <Fact>
    Public Sub WrongKeyIsRefusedAndClearedAndTheFifthClosesTheDialog()
        Dim seen As New List(Of String), keysLeft As New List(Of String), openAfter As New List(Of Boolean)
        Dim result As DialogResult
        OnUiThread(
            Sub()
                FreshRegistry()
                Using driver As New DialogDriver(), regist As New frmPublicRegist()
                    driver.Answer(Of frmPublicRegist)(
                        Sub(f)
                            f.TxtMailAddress.Text = "user@example.com"
                            For attempt As Integer = 1 To 5
                                ' Each attempt uses a different key, so every refusal concerns a
                                ' new key rather than a repeat of the same one.
                                f.TxtRegistKey.Text = "WRONG-KEY-" & attempt
                                f.BtnRegist.PerformClick()
                                ' The key box is read right after each click; an empty value means
                                ' the refused key was cleared.
                                keysLeft.Add(f.TxtRegistKey.Text)
                                ' Visible stays True for four attempts and turns False after the
                                ' fifth, so the dialog closes itself without the test pressing a
                                ' button.
                                openAfter.Add(f.Visible)
                            Next
                        End Sub)
                    result = regist.ShowDialog()
                    seen.AddRange(driver.Seen)
                End Using
            End Sub)

        ' Five wrong-key messages appear, and one more message follows as the fifth refusal closes
        ' the dialog.
        Assert.Equal({"frmPublicRegist", WRONG_KEY_MSG, WRONG_KEY_MSG, WRONG_KEY_MSG, WRONG_KEY_MSG, WRONG_KEY_MSG,
                      "キーをお持ちでない場合は、登録をお願いします。"}, seen)
        Assert.Equal({"", "", "", "", ""}, keysLeft)
        Assert.Equal({True, True, True, True, False}, openAfter)
        ' The result must not be Yes, which About's caller treats as a completed registration.
        Assert.NotEqual(DialogResult.Yes, result)
        Assert.False(IsRegisted)
        Assert.Equal("", GetRegString2(REG_ENT_REG_DATE, REG_KEY_COMMON))
    End Sub

End Class
