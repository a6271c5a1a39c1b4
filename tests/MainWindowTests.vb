Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms
Imports Xunit

''' <summary>The main window frmMain and the screens that its Help menu opens.</summary>
Public Class MainWindowTests

    ''' <summary>The program's folder, as My.Application.Info.DirectoryPath gives it.</summary>
    Private Shared ReadOnly ProgramFolder As String = Path.GetDirectoryName(GetType(frmMain).Assembly.Location)

    ''' <summary>Shows a new main window after the first start and clicks one of its menu items.</summary>
    Private Shared Function ClickMenu(ByVal driver As DialogDriver, ByVal item As Func(Of frmMain, ToolStripMenuItem)) As String
        ' ClickMenu starts from a fresh registry with consent already given, so no terms dialog is
        ' expected before the main window. The menu handlers open their dialogs with ShowDialog,
        ' so PerformClick returns only after the driver's answer has closed that dialog.
        FreshRegistry()
        GiveConsent()
        Using main As New frmMain()
            main.Show()
            item(main).PerformClick()
            main.Close()
            ' The caption is read after Close but before the Using block disposes the form, so it
            ' still holds any title ShowTitle set when About returned Yes.
            Return main.Text
        End Using
    End Function

    <Fact>
    Public Sub AboutShowsTitleVersionMakerAndTheUnregisteredStateUnderATrialTitle()
        ' The values are copied out inside the answer because the About dialog is modal and is
        ' gone by the time ClickMenu returns.
        Dim title As String = "", version As String = "", maker As String = "", registMsg As String = ""
        Dim registVisible As Boolean, mainTitle As String = ""
        Dim seen As New List(Of String), linksTabOrder As New List(Of String)
        OnUiThread(
            Sub()
                Using driver As New DialogDriver()
                    driver.Answer(Of frmPublicAbout)(
                        Sub(about)
                            title = about.LblAppTitle_0.Text
                            version = about.LblVersion.Text
                            maker = about.LblCreator_0.Text
                            registMsg = about.lblRegistMsg.Text
                            registVisible = about.Regist.Visible
                            linksTabOrder.AddRange(about.GroupBox1.Controls.Cast(Of Control)().OrderBy(Function(c) c.TabIndex).Select(Function(c) c.Name))
                            ' Regist opens the registration dialog, which the driver records in
                            ' Seen. Nothing gets registered, so the main title keeps the trial
                            ' mark afterwards.
                            about.Regist.PerformClick()
                            about.OK.PerformClick()
                        End Sub)
                    mainTitle = ClickMenu(driver, Function(main) main.MnuAbout)
                    seen.AddRange(driver.Seen)
                End Using
            End Sub)

        ' ShowTitle builds this title from the application title plus TITLE_STRING_TRIAL while
        ' IsRegisted is False.
        Assert.Equal("CalvoRo" & TITLE_STRING_TRIAL, mainTitle)
        Assert.Equal(" CalvoRo", title)
        Assert.Equal("Version 3.33.0", version)
        Assert.Equal("By Nanairo Studio", maker)
        Assert.Equal("ご利用登録はVectorのシェアレジサービスまでお願いします。", registMsg)
        Assert.True(registVisible)
        ' SetTabIndexAuto orders the controls inside a group box too: by row, then by column.
        Assert.Equal({"LblInfo", "lblURL_1_Title", "lblURL_1", "lblURL_2_Title", "lblURL_2", "LblMail0", "LblMail"}, linksTabOrder)
        ' Seen lists the dialogs in the order they opened: About first, then the registration
        ' dialog that its Regist button opened.
        Assert.Equal({"frmPublicAbout", "frmPublicRegist"}, seen)
    End Sub

    <Fact>
    Public Sub AboutFirstLinkHandsItsAddressToTheDesktopOpener()
        ' A folder with a unique name holds a fake xdg-open script that writes its working folder
        ' and its arguments to the log. The folder is put first on PATH, so the link click runs
        ' this script and not the real opener.
        Dim opener As String = Path.Combine(Path.GetTempPath(), "calvoro-opener-" & Guid.NewGuid().ToString("N"))
        Dim log As String = Path.Combine(opener, "log")
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Directory.CreateDirectory(opener)
        File.WriteAllText(Path.Combine(opener, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$(pwd)|$*"" > """ & log & """" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(opener, "xdg-open") & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", opener & ":" & oldPath)
        Try
            OnUiThread(
                Sub()
                    Using driver As New DialogDriver()
                        driver.Answer(Of frmPublicAbout)(
                            Sub(about)
                                ' OnClick is protected, so it is invoked by reflection to raise
                                ' the label's Click the same way a user click would.
                                GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(about.lblURL_1, {EventArgs.Empty})
                                ' The opener runs as a separate process and may finish after the
                                ' click returns, so the test waits for its log to appear.
                                WaitFor(Function() File.Exists(log))
                                about.OK.PerformClick()
                            End Sub)
                        ClickMenu(driver, Function(main) main.MnuAbout)
                    End Using
                End Sub)
            ' The log line reads "folder|arguments", so one comparison checks both that the opener
            ' runs in the program's folder and that it receives the link address.
            Assert.Equal(ProgramFolder & "|https://www.nanairo-studio.example/", File.ReadAllText(log).TrimEnd())
        Finally
            ' PATH is restored even when an assertion fails, so later tests do not pick up the
            ' fake opener.
            Environment.SetEnvironmentVariable("PATH", oldPath)
            Directory.Delete(opener, True)
        End Try
    End Sub

    <Fact>
    Public Sub OverviewShowsTheReadmeWithoutAskingConsent()
        ' Both flags start True, so the False asserts pass only if the dialog really reported its
        ' controls as hidden.
        Dim caption As String = "", text As String = "", acceptVisible As Boolean = True, cancelVisible As Boolean = True
        OnUiThread(
            Sub()
                Using driver As New DialogDriver()
                    driver.Answer(Of frmPublicInfo)(
                        Sub(info)
                            caption = info.Text
                            text = info.TxtInfo.Text
                            acceptVisible = info.ChkAccept.Visible
                            cancelVisible = info.BtnCancel.Visible
                            info.BtnOK.PerformClick()
                        End Sub)
                    ClickMenu(driver, Function(main) main.MnuReadme)
                End Using
            End Sub)

        Assert.Equal("アプリケーション概要", caption)
        ' The text box holds CRLF line endings, so they are normalised before the text is compared
        ' with the file read from the working folder.
        Assert.Equal(File.ReadAllText("Readme.txt", Encoding.UTF8), text.Replace(vbCrLf, vbLf))
        Assert.False(acceptVisible)
        Assert.False(cancelVisible)
        ' Viewing the overview leaves the consent flag that ClickMenu's setup gave at 1.
        Assert.Equal(1, GetRegDword2(REG_ENT_INFOAPPROVAL_FLAG, REG_KEY_COMMON))
    End Sub

    <Fact>
    Public Sub RereadingTheTermsAndClosingWithOKKeepsTheConsent()
        Dim caption As String = "", text As String = "", acceptVisible As Boolean = True
        OnUiThread(
            Sub()
                Using driver As New DialogDriver()
                    driver.Answer(Of frmPublicInfo)(
                        Sub(info)
                            ' In terms mode the heading is in LblInfo, whereas the overview case
                            ' read the window caption.
                            caption = info.LblInfo.Text
                            text = info.TxtInfo.Text
                            acceptVisible = info.ChkAccept.Visible
                            info.BtnOK.PerformClick()
                        End Sub)
                    ClickMenu(driver, Function(main) main.MnuLicense)
                End Using
            End Sub)

        Assert.Equal("本アプリケーションのご利用条件は以下のとおりです。", caption)
        Assert.Equal(File.ReadAllText("License.txt", Encoding.UTF8), text.Replace(vbCrLf, vbLf))
        Assert.False(acceptVisible)
        Assert.Equal(1, GetRegDword2(REG_ENT_INFOAPPROVAL_FLAG, REG_KEY_COMMON))
        ' The approval date must still equal the value the test setup left, so pressing OK on the
        ' re-read terms does not rewrite it.
        Assert.Equal("2026/12/01 10:20:30", GetRegString2(REG_ENT_INFOAPPROVAL_DATE, REG_KEY_COMMON))
    End Sub

End Class
