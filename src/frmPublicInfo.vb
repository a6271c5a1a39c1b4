' Shows a text file (the license file by default) in a text box and records in the registry
' whether the user accepted it. On load, dActionMode sets the captions and which controls appear,
' and the stored approval flag decides whether the accept checkbox starts enabled and ticked.
' While the checkbox is disabled, each timer tick reads the text box's vertical scroll bar and
' enables it once the last page is in view. bOK is set by the load, checkbox and OK handlers, and
' at closing it decides whether the flag is cleared and which DialogResult is returned. Callers
' must set dActionMode and sInputFileName before the form loads.
Imports System.IO
Imports System.Text.Encoding


Public Class frmPublicInfo

    '
    ' ご使用条件
    ' subject_point = 10（dActionMode）
    '       btnOK.text = "利用開始"
    '       btnCancel.text = "終了(同意しません)"
    '
    ' ご利用条件
    ' subject_point = 11（dActionMode）
    '       btnOK.text = "OK"（拡大）
    '       btnCancel.visible = fsale
    '
    ' アプリケーション概要
    ' subject_point = 2（dActionMode）
    '       btnOK.text = "OK"（拡大）
    '       btnCancel.visible = fsale
    '

    ' Form_Load() プロパティの設定
    Public dActionMode As Integer = FRM_INFO_MODE_PERMISSION
    Public sInputFileName As String = APP_LICENSE_FILE
    ''' <summary>
    ''' Read by FormClosing, so closing by any route while this is False stores a flag of 0.
    ''' </summary>
    Private bOK As Boolean = False  ' ありえないキャンセルを防ぐ

    ''' <summary>
    ''' Matches the Win32 SCROLLINFO layout passed ByRef to GetScrollInfo, so field order and Int32
    ''' widths must not change.
    ''' </summary>
    Structure SCROLLINFO
        Dim cbSize As Int32
        Dim fMask As Int32
        Dim nMin As Int32
        Dim nMax As Int32
        Dim nPage As Int32
        Dim nPos As Int32
        Dim nTrackPos As Int32
    End Structure

    Enum ScrollInfoMask As Integer
        SIF_RANGE = 1
        SIF_PAGE = 2
        SIF_POS = 4
        SIF_DISABLENOSCROLL = 8
        SIF_TRACKPOS = 16
        SIF_ALL = SIF_RANGE Or SIF_PAGE Or SIF_POS Or SIF_TRACKPOS
    End Enum

    Enum ScrollInfoBar As Integer
        SB_HORZ = 0
        SB_VERT = 1
        SB_CTL = 2
        SB_BOTH = 3
    End Enum

    Public Declare Function GetScrollInfo Lib "user32" (ByVal hWnd As IntPtr, ByVal fnBar As Integer, ByRef lpsi As SCROLLINFO) As Integer


    Private Sub frmPublicInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fi As FileInfo
        Dim sr As StreamReader


        If dActionMode = FRM_INFO_MODE_PERMISSION Then
            LblInfo.Text = "本アプリケーションのご利用に際して、下記内容をご確認ください。"
            Me.Text = "ご使用条件"
            BtnOK.Text = "利用開始"
            BtnCancel.Text = "終了(同意しません)"

        ElseIf dActionMode = FRM_INFO_MODE_PERMISSION_REDISP Then
            LblInfo.Text = "本アプリケーションのご利用条件は以下のとおりです。"
            Me.Text = "ご使用条件"
            BtnOK.Text = "OK"
            ' Cancel is hidden in this mode, so OK moves right by Cancel's width plus a 5-pixel
            ' gap.
            BtnOK.Left += BtnCancel.Width + 5
            BtnCancel.Visible = False
            ChkAccept.Visible = False

        ElseIf dActionMode = FRM_INFO_MODE_INFORMATION Then
            LblInfo.Text = "本アプリケーションの概要です。"
            Me.Text = "アプリケーション概要"
            BtnOK.Text = "OK"
            BtnOK.Left += BtnCancel.Width + 5
            BtnCancel.Visible = False
            ChkAccept.Visible = False

        End If

        ' Setting Checked here also fires CheckedChanged, which enables OK and disables Cancel
        ' when a stored approval exists.
        If GetRegDword2(REG_ENT_INFOAPPROVAL_FLAG, REG_KEY_COMMON) = 1 Then
            ChkAccept.Enabled = True
            ChkAccept.Checked = True
            bOK = True
        Else
            ChkAccept.Enabled = False
            ChkAccept.Checked = False
            bOK = False
        End If

        fi = New FileInfo(sInputFileName)
        ' A missing file ends the whole application through End, not only this form.
        If Not fi.Exists Then
            Call ReportError("ファイルが見つかりません。" + vbCrLf + sInputFileName)
            End
        End If

        TxtInfo.Clear()
        sr = New StreamReader(sInputFileName, UTF8)
        TxtInfo.Text = sr.ReadToEnd()
        sr.Close()

        Call SetTabIndexAuto(Me)

        ' Clears any selection and puts the caret at the start of the text.
        TxtInfo.Select(0, 0)
    End Sub


    Private Sub ChkAccept_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAccept.CheckedChanged
        ' OK and Cancel are never enabled together, and unticking withdraws acceptance so that
        ' closing stores 0.
        BtnOK.Enabled = ChkAccept.Checked
        BtnCancel.Enabled = Not ChkAccept.Checked
        If Not ChkAccept.Checked Then bOK = False
    End Sub


    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        bOK = True

        ' The date is written only when none is stored, so later acceptances keep the first
        ' timestamp.
        If GetRegString2(REG_ENT_INFOAPPROVAL_DATE, REG_KEY_COMMON) = "" Then
            SetRegString2(REG_ENT_INFOAPPROVAL_DATE, Format(Now, "yyyy/MM/dd HH:mm:ss"), REG_KEY_COMMON)
        End If

        SetRegDword2(REG_ENT_INFOAPPROVAL_FLAG, 1, REG_KEY_COMMON)

        Me.Close()
    End Sub


    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub


    Private Sub frmPublicInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This covers Cancel, the window's close box and every other close without acceptance.
        If Not bOK Then
            SetRegDword2(REG_ENT_INFOAPPROVAL_FLAG, 0, REG_KEY_COMMON)
            Me.DialogResult = DialogResult.Cancel
        Else
            Me.DialogResult = DialogResult.OK
        End If
    End Sub


    Private Sub TimInfo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimInfo.Tick
        Dim si As SCROLLINFO
        Dim uRtn As Integer

        ' Once the checkbox is enabled, either from stored approval or by an earlier tick, later
        ' ticks do nothing.
        If ChkAccept.Enabled Then Exit Sub

        ' Win32 requires cbSize to hold the structure's size, which is 28 bytes for seven Int32
        ' fields.
        si.cbSize = Len(si)
        si.fMask = ScrollInfoMask.SIF_ALL
        uRtn = GetScrollInfo(TxtInfo.Handle, ScrollInfoBar.SB_VERT, si)
        ' A zero return means no scroll values were read, so this tick decides nothing.
        If uRtn = 0 Then Exit Sub

        ' For example, with nMax 199 and nPage 50, the checkbox is enabled once nPos reaches 149,
        ' because 50 + 149 = 199.
        If si.nPage + si.nPos >= si.nMax Then
            ChkAccept.Enabled = True
            ChkAccept.Focus()
        End If

    End Sub


End Class
