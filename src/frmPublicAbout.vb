' Fills an About dialog from the assembly's title, company, description and version, and from the
' executable's last write time. Each title, creator and subtitle label has a second copy that is
' made a child of the first and offset by (-1,-2) to draw a layered look. Mouse-move handlers
' highlight whichever link is under the pointer and reset the others. Double-clicks on the creator
' label, the info label and the image step the creator labels through a fixed set of colour pairs.
' The Register button opens the registration dialog and passes a Yes result back to whoever showed
' this form.
Imports VB = Microsoft.VisualBasic

Friend Class frmPublicAbout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the front label's colour as an OLE value and moves both labels to the next pair in an
    ''' eight-step cycle: C000, C0C000, C00000, C000C0, 808080, C0, 40C0, C0C0, then back to C000.
    ''' Any colour outside the cycle, such as the one set by LblInfo_DoubleClick, falls to Case Else
    ''' and restarts at C000.
    ''' </summary>
    Private Sub LblCreator_1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LblCreator_1.DoubleClick

        Select Case System.Drawing.ColorTranslator.ToOle(LblCreator_1.ForeColor)
            Case &HC000
                LblCreator_1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC0C000)
                LblCreator_0.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFFFF80)
            Case &HC0C000
                LblCreator_1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC00000)
                LblCreator_0.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF8080)
            Case &HC00000
                LblCreator_1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC000C0)
                LblCreator_0.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF80FF)
            Case &HC000C0
                LblCreator_1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H808080)
                LblCreator_0.ForeColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
            Case &H808080
                LblCreator_1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC0)
                LblCreator_0.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8080FF)
            Case &HC0
                LblCreator_1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H40C0)
                LblCreator_0.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80C0FF)
            Case &H40C0
                LblCreator_1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC0C0)
                LblCreator_0.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
            Case &HC0C0
                LblCreator_1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC000)
                LblCreator_0.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80FF80)
            Case Else
                LblCreator_1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC000)
                LblCreator_0.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80FF80)
        End Select

    End Sub

    ''' <summary>
    ''' Acts only in the C0C0 step of the cycle. It sets a pair that is not in the cycle, so the
    ''' next creator double-click restarts the cycle at C000.
    ''' </summary>
    Private Sub LblInfo_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LblInfo.DoubleClick
        If System.Drawing.ColorTranslator.ToOle(LblCreator_1.ForeColor) = &HC0C0 Then
            LblCreator_0.ForeColor = System.Drawing.ColorTranslator.FromOle(&H168540)
            LblCreator_1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80FFA8)
        End If
    End Sub

    ''' <summary>
    ''' Changes only the front label, to C0C000, and leaves the back label as it is. A later creator
    ''' double-click then continues from the C0C000 case and sets C00000.
    ''' </summary>
    Private Sub AppImage_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AppImage.DoubleClick
        If System.Drawing.ColorTranslator.ToOle(LblCreator_1.ForeColor) = &HC0C0 Then
            LblCreator_1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC0C000)
        End If
    End Sub


    Private Sub frmPublicAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Centres the form before any labels are laid out.
        Call SetWindowCenter(Me)
        Dim bSenarioMode As Boolean = False
        Dim sPortableMode As String = ""
        ' Scales the first image of the main form's logo list into a new 64x64 bitmap.
        Dim img As System.Drawing.Bitmap = New System.Drawing.Bitmap(frmMain.ilAppLogo.Images(0), 64, 64)
        AppImage.Image = img
        LblAppTitle_0.Text = " " & My.Application.Info.Title
        LblAppTitle_1.Text = " " & My.Application.Info.Title
        ' Once it is reparented, Left and Top are measured from the back label, so -1/-2 puts the
        ' copy one pixel left of and two pixels above its twin.
        LblAppTitle_1.Parent = LblAppTitle_0
        LblAppTitle_1.Left = -1
        LblAppTitle_1.Top = -2

        LblCreator_0.Text = "By " & My.Application.Info.CompanyName
        LblCreator_1.Text = "By " & My.Application.Info.CompanyName
        LblCreator_1.Parent = LblCreator_0
        LblCreator_1.Left = -1
        LblCreator_1.Top = -2
        LblSubTitle_0.Text = My.Application.Info.Description
        LblSubTitle_1.Text = My.Application.Info.Description
        LblSubTitle_1.Parent = LblSubTitle_0
        LblSubTitle_1.Left = -1
        LblSubTitle_1.Top = -2
        ' The build date shown is the executable's last write time, so it changes whenever the
        ' file is rewritten.
        Dim FileTime As Date = System.IO.File.GetLastWriteTime(Application.ExecutablePath)

        ' sPortableMode is always empty here, so the text has the form "Version 2.3.45" with no
        ' suffix.
        LblVersion.Text = "Version " & STrim(My.Application.Info.Version.Major) & "." & VB.Format(My.Application.Info.Version.Minor, "0") & "." & VB.Format(My.Application.Info.Version.Build, "0") & sPortableMode
        LblBuild.Text = "  ( Build " & VB.Format(FileTime, "yyyy/MM/dd") & " )"
        LblInfo.Text = "最新バージョンはこちらから。(" & VB.Format(FileTime, "yyyy/MM/dd") & "時点)"

        If IsRegisted = False Then
            Me.lblRegistMsg.Text = "本ソフトウェアはシェアウェアです。" & vbCrLf & _
                    "ご利用登録はVectorのシェアレジサービスにてお願い致します。"
            Me.lblRegistMail.Text = ""
        Else
            Me.lblRegistMsg.Text = "本ソフトウェアは以下のユーザでご利用登録頂いております。"
            Me.lblRegistMail.Text = sRegistedMail
        End If
        If IsRegisted = False Then
            Me.lblRegistMsg.Text = "ご利用登録はVectorのシェアレジサービスまでお願いします。"
        End If

        lblURL_1_Title.Text = My.Application.Info.CompanyName & " HP:"
        ' The URL's X position comes from the title's right edge, so the title text must be set
        ' first.
        lblURL_1.Left = lblURL_1_Title.Right + 3
        lblURL_1.Text = "https://www.nanairo-studio.example/"

        lblURL_2_Title.Text = PRIBEZO_HP_URL_2_TITLE
        lblURL_2.Left = lblURL_2_Title.Right + 3
        lblURL_2.Text = PRIBEZO_HP_URL_2

        Dim IsMail As Boolean = False

        ' IsMail is a local set to False, so both mail labels are always hidden.
        Me.LblMail0.Visible = (IsMail)
        Me.LblMail.Visible = (IsMail)
        
        ' bSenarioMode is always False, so the Register button is hidden only for registered
        ' users.
        If bSenarioMode Or IsRegisted Then Regist.Visible = False

        Call SetTabIndexAuto(Me)

        ' Starts the result as None, so the caller sees Yes only when Regist_Click sets it.
        Me.DialogResult = System.Windows.Forms.DialogResult.None
    End Sub

    ''' <summary>
    ''' Moving over the background or either group box resets every link to the normal colour, which
    ''' ends any hover highlight.
    ''' </summary>
    Private Sub frmPublicAbout_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, GroupBox1.MouseMove, LblInfo.MouseMove, GroupBox2.MouseMove
        lblURL_1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H40C0)
        lblURL_2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H40C0)
        Me.LblMail.ForeColor = System.Drawing.ColorTranslator.FromOle(&H40C0)
    End Sub

    Private Sub LblUrl_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblURL_1.Click
        ' The "open" verb hands the URL to the shell, which opens it in the default browser.
        Call ShellExecute(Me.Handle.ToInt32, "open", "https://www.nanairo-studio.example/", 1, My.Application.Info.DirectoryPath, 0)
    End Sub

    Private Sub LblUrl_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblURL_2.Click
        Call ShellExecute(Me.Handle.ToInt32, "open", PRIBEZO_HP_URL_2, 1, My.Application.Info.DirectoryPath, 0)
    End Sub

    Private Sub LblMail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LblMail.Click
        ' Opens the default mail client with an empty address.
        Call ShellExecute(Me.Handle.ToInt32, "open", "mailto:", 1, My.Application.Info.DirectoryPath, 0)
    End Sub

    ''' <summary>
    ''' Each link hover handler highlights its own label and resets the other two, so at most one
    ''' link shows the hover colour.
    ''' </summary>
    Private Sub LblUrl_1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblURL_1.MouseMove
        Me.LblMail.ForeColor = System.Drawing.ColorTranslator.FromOle(&H40C0)
        lblURL_2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H40C0)
        lblURL_1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF0000)
    End Sub

    Private Sub LblUrl_2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblURL_2.MouseMove
        Me.LblMail.ForeColor = System.Drawing.ColorTranslator.FromOle(&H40C0)
        lblURL_1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H40C0)
        lblURL_2.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF0000)
    End Sub

    Private Sub LblMail_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LblMail.MouseMove
        lblURL_1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H40C0)
        lblURL_2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H40C0)
        Me.LblMail.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF0000)
    End Sub

    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK.Click
        ' With the debug flag set and the front creator label in the 808080 step, OK shows a
        ' message instead of closing the form.
        If bDebugFlag And LblCreator_1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H808080) Then
            VB.MsgBox("Great !!  " & UnCvtStr("MDJ_d>/;LCz!#)17NAG`", 14) & " !!")
        Else
            Me.Close()
        End If
    End Sub

    Private Sub Regist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Regist.Click
        ' Shows the registration form modally. Only a Yes result closes this form, and it passes
        ' Yes on to the caller.
        Dim Ret As DialogResult = frmPublicRegist.ShowDialog()
        If Ret = System.Windows.Forms.DialogResult.Yes Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Yes
            Me.Close()
        End If
    End Sub

    Private Sub LblAppTitle_1_Click(sender As Object, e As EventArgs) Handles LblAppTitle_1.Click

    End Sub

    ''' <summary>
    ''' Empty. Hover reset for GroupBox1 is done by frmPublicAbout_MouseMove, which also handles
    ''' this event.
    ''' </summary>
    Private Sub GroupBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles GroupBox1.MouseMove

    End Sub
End Class
