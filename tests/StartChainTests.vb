Imports Xunit

''' <summary>The start-up chain BelvoVan_PublicInitial: terms consent, first-start record, licence check.</summary>
Public Class StartChainTests

    <Fact>
    Public Sub FirstStartAsksConsentRecordsItAndRunsUnregisteredInLimitedMode()
        ' The first run on a fresh registry must show the terms and then the notice.
        Dim notice1 As String = "", notice2 As String = ""
        Dim acceptEnabled As Boolean
        Dim firstSeen As New List(Of String), secondSeen As New List(Of String)

        OnUiThread(
            Sub()
                FreshRegistry()
                Using driver As New DialogDriver()
                    driver.Answer(Of frmPublicInfo)(
                        Sub(terms)
                            ' Scrolling to the end is what enables the accept box, so consent can
                            ' be checked and confirmed with OK.
                            ScrollToEnd(terms.TxtInfo)
                            acceptEnabled = WaitFor(Function() terms.ChkAccept.Enabled)
                            terms.ChkAccept.Checked = True
                            terms.BtnOK.PerformClick()
                        End Sub)
                    driver.Answer(Of frmPublicNotice)(
                        Sub(notice)
                            notice1 = notice.TxtNotice1.Text
                            notice2 = notice.TxtNotice2.Text
                            notice.BtnOK.PerformClick()
                        End Sub)
                    ' The chain is called directly, as MyApplication's Startup calls it. Both
                    ' answers are queued beforehand because each dialog is modal.
                    BelvoVan_PublicInitial()
                    firstSeen.AddRange(driver.Seen)
                End Using
            End Sub)

        Assert.Equal({"frmPublicInfo", "frmPublicNotice"}, firstSeen)
        Assert.True(acceptEnabled)
        ' Accepting the terms stores both an approval date and the flag value 1.
        Assert.NotEqual("", GetRegString2(REG_ENT_INFOAPPROVAL_DATE, REG_KEY_COMMON))
        Assert.Equal(1, GetRegDword2(REG_ENT_INFOAPPROVAL_FLAG, REG_KEY_COMMON))
        ' The first start writes an install date.
        Assert.NotEqual("", GetRegString2(REG_ENT_INSTALL_DATE, REG_KEY_COMMON))
        Assert.Equal("CalvoRo はシェアウェアです。", notice1)
        Assert.Equal("未登録の場合は機能に制限があります。全ての機能をご利用いただくためには、登録キーを取得して頂く必要があります。", notice2)
        Assert.False(IsRegisted)
        ' An unregistered copy runs with dProcessMode set to the limited mode, and IsLimitMode
        ' agrees.
        Assert.Equal(APP_RUN_MODE_LIMIT_C, dProcessMode)
        Assert.True(IsLimitMode())

        ' The install date is kept here to prove that the second start does not overwrite it.
        Dim installed As String = GetRegString2(REG_ENT_INSTALL_DATE, REG_KEY_COMMON)
        OnUiThread(
            Sub()
                Using driver As New DialogDriver()
                    driver.Answer(Of frmPublicNotice)(Sub(notice) notice.BtnOK.PerformClick())
                    ' On the second start consent is already recorded, so only the notice shows.
                    BelvoVan_PublicInitial()
                    secondSeen.AddRange(driver.Seen)
                End Using
            End Sub)

        Assert.Equal({"frmPublicNotice"}, secondSeen)
        Assert.Equal(installed, GetRegString2(REG_ENT_INSTALL_DATE, REG_KEY_COMMON))
    End Sub

    <Fact>
    Public Sub NoticeOpensTheTermsAndTheRegistrationAndStaysOpenAfterThem()
        Dim seen As New List(Of String), stayedOpen As Boolean
        OnUiThread(
            Sub()
                FreshRegistry()
                GiveConsent()
                Using driver As New DialogDriver()
                    driver.Answer(Of frmPublicNotice)(
                        Sub(notice)
                            ' Each button opens its dialog from inside the notice, and the notice
                            ' must still be visible once both have returned.
                            notice.BtnInfo.PerformClick()
                            notice.BtnRegist.PerformClick()
                            stayedOpen = notice.Visible
                            notice.BtnOK.PerformClick()
                        End Sub)
                    driver.Answer(Of frmPublicInfo)(Sub(terms) terms.BtnOK.PerformClick())
                    BelvoVan_PublicInitial()
                    seen.AddRange(driver.Seen)
                End Using
            End Sub)

        Assert.Equal({"frmPublicNotice", "frmPublicInfo", "frmPublicRegist"}, seen)
        Assert.True(stayedOpen)
        ' Pressing OK on the terms opened from the notice keeps the consent flag at 1.
        Assert.Equal(1, GetRegDword2(REG_ENT_INFOAPPROVAL_FLAG, REG_KEY_COMMON))
        Assert.False(IsRegisted)
    End Sub

    <Fact>
    Public Sub LicenceCheckRefusesARegistrationDateWithoutItsKeyData()
        Dim seen As New List(Of String)
        OnUiThread(
            Sub()
                FreshRegistry()
                GiveConsent()
                ' Only a registration date is stored, with no key data, to check that the licence
                ' check does not treat it as registered.
                SetRegString2(REG_ENT_REG_DATE, "2026/12/02 11:22:33", REG_KEY_COMMON)
                Using driver As New DialogDriver()
                    driver.Answer(Of frmPublicNotice)(Sub(notice) notice.BtnOK.PerformClick())
                    BelvoVan_PublicInitial()
                    seen.AddRange(driver.Seen)
                End Using
            End Sub)

        ' Only the notice shows, the copy stays unregistered, and the mode stays limited.
        Assert.Equal({"frmPublicNotice"}, seen)
        Assert.False(IsRegisted)
        Assert.Equal(APP_RUN_MODE_LIMIT_C, dProcessMode)
    End Sub

End Class
