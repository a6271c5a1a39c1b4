Imports System.Windows.Forms
Imports Xunit

''' <summary>The terms dialog frmPublicInfo in its consent mode.</summary>
Public Class PublicInfoTests

    <Fact>
    Public Sub AcceptBoxStaysDisabledUntilTheTermsAreScrolledToTheirEnd()
        ' Both flags start True, so a dialog that never set them would still fail the False
        ' asserts.
        Dim enabledBefore As Boolean = True, enabledHalfway As Boolean = True, enabledAtEnd As Boolean
        OnUiThread(
            Sub()
                FreshRegistry()
                Using driver As New DialogDriver(), terms As New frmPublicInfo()
                    driver.Answer(Of frmPublicInfo)(
                        Sub(f)
                            ' Pump lets queued messages run for a while, so an enable that arrives
                            ' late would show up before the check.
                            Pump(1200)
                            enabledBefore = f.ChkAccept.Enabled
                            f.TxtInfo.Focus()
                            ' Placing the caret a third of the way in and scrolling to it moves
                            ' the view only partway, which must not count as reaching the end.
                            f.TxtInfo.Select(f.TxtInfo.TextLength \ 3, 0)
                            f.TxtInfo.ScrollToCaret()
                            Pump(1200)
                            enabledHalfway = f.ChkAccept.Enabled
                            ScrollToEnd(f.TxtInfo)
                            ' WaitFor's Boolean result is the final state of the condition, so the
                            ' box must become enabled within the wait after scrolling to the end.
                            enabledAtEnd = WaitFor(Function() f.ChkAccept.Enabled)
                            f.Close()
                        End Sub)
                    terms.ShowDialog()
                End Using
            End Sub)

        Assert.False(enabledBefore)
        Assert.False(enabledHalfway)
        Assert.True(enabledAtEnd)
    End Sub

    <Fact>
    Public Sub ClosingWithoutConsentClearsTheFlagAndAnswersCancel()
        Dim result As DialogResult
        OnUiThread(
            Sub()
                FreshRegistry()
                ' The flag is set to 1 first, so a 0 afterwards proves that Cancel without consent
                ' cleared it, rather than it never having been set.
                SetRegDword2(REG_ENT_INFOAPPROVAL_FLAG, 1, REG_KEY_COMMON)
                Using driver As New DialogDriver(), terms As New frmPublicInfo()
                    driver.Answer(Of frmPublicInfo)(
                        Sub(f)
                            f.ChkAccept.Checked = False
                            f.BtnCancel.PerformClick()
                        End Sub)
                    result = terms.ShowDialog()
                End Using
            End Sub)

        Assert.Equal(DialogResult.Cancel, result)
        Assert.Equal(0, GetRegDword2(REG_ENT_INFOAPPROVAL_FLAG, REG_KEY_COMMON))
    End Sub

End Class
