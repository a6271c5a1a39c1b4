<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPublicAbout
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Regist As System.Windows.Forms.Button
	Public WithEvents OK As System.Windows.Forms.Button
	Public WithEvents AppImage As System.Windows.Forms.PictureBox
    Public WithEvents LblMail As Label
    Public WithEvents lblURL_1 As Label
    Public WithEvents LblInfo As Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.Regist = New System.Windows.Forms.Button
Me.OK = New System.Windows.Forms.Button
Me.AppImage = New System.Windows.Forms.PictureBox
Me.LblMail0 = New System.Windows.Forms.Label
Me.lblURL_1_Title = New System.Windows.Forms.Label
Me.LblMail = New System.Windows.Forms.Label
Me.lblURL_1 = New System.Windows.Forms.Label
Me.LblInfo = New System.Windows.Forms.Label
Me.GroupBox1 = New System.Windows.Forms.GroupBox
Me.lblURL_2_Title = New System.Windows.Forms.Label
Me.lblURL_2 = New System.Windows.Forms.Label
Me.LblBuild = New System.Windows.Forms.Label
Me.LblAppTitle_1 = New System.Windows.Forms.Label
Me.LblSubTitle_0 = New System.Windows.Forms.Label
Me.LblCreator_0 = New System.Windows.Forms.Label
Me.LblSubTitle_1 = New System.Windows.Forms.Label
Me.LblVersion = New System.Windows.Forms.Label
Me.LblCreator_1 = New System.Windows.Forms.Label
Me.LblAppTitle_0 = New System.Windows.Forms.Label
Me.GroupBox2 = New System.Windows.Forms.GroupBox
Me.lblRegistMail = New System.Windows.Forms.Label
Me.lblRegistMsg = New System.Windows.Forms.Label
CType(Me.AppImage, System.ComponentModel.ISupportInitialize).BeginInit()
Me.GroupBox1.SuspendLayout()
Me.GroupBox2.SuspendLayout()
Me.SuspendLayout()
'
'Regist
'
Me.Regist.BackColor = System.Drawing.SystemColors.Control
Me.Regist.Cursor = System.Windows.Forms.Cursors.Default
Me.Regist.ForeColor = System.Drawing.SystemColors.ControlText
Me.Regist.Location = New System.Drawing.Point(219, 243)
Me.Regist.Name = "Regist"
Me.Regist.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Regist.Size = New System.Drawing.Size(107, 23)
Me.Regist.TabIndex = 5
Me.Regist.Text = "新規登録(&R)..."
Me.Regist.UseVisualStyleBackColor = False
'
'OK
'
Me.OK.BackColor = System.Drawing.SystemColors.Control
Me.OK.Cursor = System.Windows.Forms.Cursors.Default
Me.OK.DialogResult = System.Windows.Forms.DialogResult.Cancel
Me.OK.ForeColor = System.Drawing.SystemColors.ControlText
Me.OK.Location = New System.Drawing.Point(347, 243)
Me.OK.Name = "OK"
Me.OK.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.OK.Size = New System.Drawing.Size(107, 23)
Me.OK.TabIndex = 0
Me.OK.Text = "閉じる(&X)"
Me.OK.UseVisualStyleBackColor = False
'
'AppImage
'
Me.AppImage.Cursor = System.Windows.Forms.Cursors.Default
Me.AppImage.Location = New System.Drawing.Point(8, 17)
Me.AppImage.Name = "AppImage"
Me.AppImage.Size = New System.Drawing.Size(64, 64)
Me.AppImage.TabIndex = 6
Me.AppImage.TabStop = False
'
'LblMail0
'
Me.LblMail0.BackColor = System.Drawing.Color.Transparent
Me.LblMail0.Cursor = System.Windows.Forms.Cursors.UpArrow
Me.LblMail0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
Me.LblMail0.Location = New System.Drawing.Point(6, 69)
Me.LblMail0.Name = "LblMail0"
Me.LblMail0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.LblMail0.Size = New System.Drawing.Size(47, 19)
Me.LblMail0.TabIndex = 12
Me.LblMail0.Text = "E-Mail:"
'
'lblURL_1_Title
'
Me.lblURL_1_Title.AutoSize = True
Me.lblURL_1_Title.BackColor = System.Drawing.Color.Transparent
Me.lblURL_1_Title.Cursor = System.Windows.Forms.Cursors.Default
Me.lblURL_1_Title.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
Me.lblURL_1_Title.Location = New System.Drawing.Point(7, 40)
Me.lblURL_1_Title.Name = "lblURL_1_Title"
Me.lblURL_1_Title.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblURL_1_Title.Size = New System.Drawing.Size(29, 12)
Me.lblURL_1_Title.TabIndex = 11
Me.lblURL_1_Title.Text = "URL:"
'
'LblMail
'
Me.LblMail.AutoSize = True
Me.LblMail.BackColor = System.Drawing.Color.Transparent
Me.LblMail.Cursor = System.Windows.Forms.Cursors.Hand
Me.LblMail.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
Me.LblMail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
Me.LblMail.Location = New System.Drawing.Point(68, 69)
Me.LblMail.Name = "LblMail"
Me.LblMail.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.LblMail.Size = New System.Drawing.Size(151, 12)
Me.LblMail.TabIndex = 10
Me.LblMail.Text = "xxxxxx_Support@xxxxxx.com"
'
'lblURL_1
'
Me.lblURL_1.AutoSize = True
Me.lblURL_1.BackColor = System.Drawing.Color.Transparent
Me.lblURL_1.Cursor = System.Windows.Forms.Cursors.Hand
Me.lblURL_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
Me.lblURL_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
Me.lblURL_1.Location = New System.Drawing.Point(69, 40)
Me.lblURL_1.Name = "lblURL_1"
Me.lblURL_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblURL_1.Size = New System.Drawing.Size(169, 12)
Me.lblURL_1.TabIndex = 9
Me.lblURL_1.Text = "http://www.xxxxxxx.jp/Support/"
'
'LblInfo
'
Me.LblInfo.BackColor = System.Drawing.Color.Transparent
Me.LblInfo.Cursor = System.Windows.Forms.Cursors.Default
Me.LblInfo.Font = New System.Drawing.Font("游ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
Me.LblInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
Me.LblInfo.Location = New System.Drawing.Point(5, 10)
Me.LblInfo.Name = "LblInfo"
Me.LblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.LblInfo.Size = New System.Drawing.Size(433, 27)
Me.LblInfo.TabIndex = 3
Me.LblInfo.Text = "警告: ..."
Me.LblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
'
'GroupBox1
'
Me.GroupBox1.Controls.Add(Me.LblMail)
Me.GroupBox1.Controls.Add(Me.LblMail0)
Me.GroupBox1.Controls.Add(Me.lblURL_2_Title)
Me.GroupBox1.Controls.Add(Me.lblURL_2)
Me.GroupBox1.Controls.Add(Me.lblURL_1_Title)
Me.GroupBox1.Controls.Add(Me.lblURL_1)
Me.GroupBox1.Controls.Add(Me.LblInfo)
Me.GroupBox1.Location = New System.Drawing.Point(4, 151)
Me.GroupBox1.Name = "GroupBox1"
Me.GroupBox1.Size = New System.Drawing.Size(450, 88)
Me.GroupBox1.TabIndex = 13
Me.GroupBox1.TabStop = False
'
'lblURL_2_Title
'
Me.lblURL_2_Title.AutoSize = True
Me.lblURL_2_Title.BackColor = System.Drawing.Color.Transparent
Me.lblURL_2_Title.Cursor = System.Windows.Forms.Cursors.Default
Me.lblURL_2_Title.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
Me.lblURL_2_Title.Location = New System.Drawing.Point(7, 55)
Me.lblURL_2_Title.Name = "lblURL_2_Title"
Me.lblURL_2_Title.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblURL_2_Title.Size = New System.Drawing.Size(29, 12)
Me.lblURL_2_Title.TabIndex = 14
Me.lblURL_2_Title.Text = "URL:"
'
'lblURL_2
'
Me.lblURL_2.AutoSize = True
Me.lblURL_2.BackColor = System.Drawing.Color.Transparent
Me.lblURL_2.Cursor = System.Windows.Forms.Cursors.Hand
Me.lblURL_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
Me.lblURL_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
Me.lblURL_2.Location = New System.Drawing.Point(69, 55)
Me.lblURL_2.Name = "lblURL_2"
Me.lblURL_2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblURL_2.Size = New System.Drawing.Size(169, 12)
Me.lblURL_2.TabIndex = 13
Me.lblURL_2.Text = "http://www.xxxxxxx.jp/Support/"
'
'LblBuild
'
Me.LblBuild.AutoSize = True
Me.LblBuild.BackColor = System.Drawing.Color.Transparent
Me.LblBuild.Cursor = System.Windows.Forms.Cursors.Default
Me.LblBuild.Font = New System.Drawing.Font("游ゴシック", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
Me.LblBuild.ForeColor = System.Drawing.Color.Green
Me.LblBuild.Location = New System.Drawing.Point(84, 93)
Me.LblBuild.Name = "LblBuild"
Me.LblBuild.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.LblBuild.Size = New System.Drawing.Size(112, 14)
Me.LblBuild.TabIndex = 21
Me.LblBuild.Text = "( Build 2022/12/24 )"
'
'LblAppTitle_1
'
Me.LblAppTitle_1.BackColor = System.Drawing.Color.Transparent
Me.LblAppTitle_1.Cursor = System.Windows.Forms.Cursors.Default
Me.LblAppTitle_1.Font = New System.Drawing.Font("Times New Roman", 24.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.LblAppTitle_1.ForeColor = System.Drawing.Color.Blue
Me.LblAppTitle_1.Location = New System.Drawing.Point(78, 6)
Me.LblAppTitle_1.Name = "LblAppTitle_1"
Me.LblAppTitle_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.LblAppTitle_1.Size = New System.Drawing.Size(380, 40)
Me.LblAppTitle_1.TabIndex = 18
Me.LblAppTitle_1.Text = "Applications"
'
'LblSubTitle_0
'
Me.LblSubTitle_0.BackColor = System.Drawing.Color.Transparent
Me.LblSubTitle_0.Cursor = System.Windows.Forms.Cursors.Default
Me.LblSubTitle_0.Font = New System.Drawing.Font("Times New Roman", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.LblSubTitle_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.LblSubTitle_0.Location = New System.Drawing.Point(87, 45)
Me.LblSubTitle_0.Name = "LblSubTitle_0"
Me.LblSubTitle_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.LblSubTitle_0.Size = New System.Drawing.Size(345, 28)
Me.LblSubTitle_0.TabIndex = 19
Me.LblSubTitle_0.Text = "Applications"
'
'LblCreator_0
'
Me.LblCreator_0.BackColor = System.Drawing.Color.Transparent
Me.LblCreator_0.Cursor = System.Windows.Forms.Cursors.Default
Me.LblCreator_0.Font = New System.Drawing.Font("游ゴシック", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
Me.LblCreator_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.LblCreator_0.Location = New System.Drawing.Point(171, 88)
Me.LblCreator_0.Name = "LblCreator_0"
Me.LblCreator_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.LblCreator_0.Size = New System.Drawing.Size(277, 19)
Me.LblCreator_0.TabIndex = 17
Me.LblCreator_0.Text = "By (Creator)"
Me.LblCreator_0.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'LblSubTitle_1
'
Me.LblSubTitle_1.BackColor = System.Drawing.Color.Transparent
Me.LblSubTitle_1.Cursor = System.Windows.Forms.Cursors.Default
Me.LblSubTitle_1.Font = New System.Drawing.Font("Times New Roman", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.LblSubTitle_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
Me.LblSubTitle_1.Location = New System.Drawing.Point(87, 45)
Me.LblSubTitle_1.Name = "LblSubTitle_1"
Me.LblSubTitle_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.LblSubTitle_1.Size = New System.Drawing.Size(358, 28)
Me.LblSubTitle_1.TabIndex = 20
Me.LblSubTitle_1.Text = "Applications"
'
'LblVersion
'
Me.LblVersion.BackColor = System.Drawing.Color.Transparent
Me.LblVersion.Cursor = System.Windows.Forms.Cursors.Default
Me.LblVersion.Font = New System.Drawing.Font("游ゴシック", 11.25!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
Me.LblVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
Me.LblVersion.Location = New System.Drawing.Point(81, 73)
Me.LblVersion.Name = "LblVersion"
Me.LblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.LblVersion.Size = New System.Drawing.Size(169, 20)
Me.LblVersion.TabIndex = 16
Me.LblVersion.Text = "Version 3.33β"
'
'LblCreator_1
'
Me.LblCreator_1.BackColor = System.Drawing.Color.Transparent
Me.LblCreator_1.Cursor = System.Windows.Forms.Cursors.Default
Me.LblCreator_1.Font = New System.Drawing.Font("游ゴシック", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
Me.LblCreator_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
Me.LblCreator_1.Location = New System.Drawing.Point(172, 88)
Me.LblCreator_1.Name = "LblCreator_1"
Me.LblCreator_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.LblCreator_1.Size = New System.Drawing.Size(277, 19)
Me.LblCreator_1.TabIndex = 22
Me.LblCreator_1.Text = "By Nanairo Studio"
Me.LblCreator_1.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'LblAppTitle_0
'
Me.LblAppTitle_0.BackColor = System.Drawing.Color.Transparent
Me.LblAppTitle_0.Cursor = System.Windows.Forms.Cursors.Default
Me.LblAppTitle_0.Font = New System.Drawing.Font("Times New Roman", 24.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.LblAppTitle_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
Me.LblAppTitle_0.Location = New System.Drawing.Point(78, 6)
Me.LblAppTitle_0.Name = "LblAppTitle_0"
Me.LblAppTitle_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.LblAppTitle_0.Size = New System.Drawing.Size(380, 40)
Me.LblAppTitle_0.TabIndex = 15
Me.LblAppTitle_0.Text = "Applications"
'
'GroupBox2
'
Me.GroupBox2.Controls.Add(Me.lblRegistMail)
Me.GroupBox2.Controls.Add(Me.lblRegistMsg)
Me.GroupBox2.Location = New System.Drawing.Point(4, 110)
Me.GroupBox2.Name = "GroupBox2"
Me.GroupBox2.Size = New System.Drawing.Size(450, 44)
Me.GroupBox2.TabIndex = 23
Me.GroupBox2.TabStop = False
'
'lblRegistMail
'
Me.lblRegistMail.BackColor = System.Drawing.Color.Transparent
Me.lblRegistMail.Cursor = System.Windows.Forms.Cursors.Default
Me.lblRegistMail.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
Me.lblRegistMail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
Me.lblRegistMail.Location = New System.Drawing.Point(28, 25)
Me.lblRegistMail.Name = "lblRegistMail"
Me.lblRegistMail.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblRegistMail.Size = New System.Drawing.Size(416, 19)
Me.lblRegistMail.TabIndex = 9
Me.lblRegistMail.Text = "xxxx_xxxx@yyyyyy.sss.jp"
'
'lblRegistMsg
'
Me.lblRegistMsg.BackColor = System.Drawing.Color.Transparent
Me.lblRegistMsg.Cursor = System.Windows.Forms.Cursors.Default
Me.lblRegistMsg.Font = New System.Drawing.Font("游ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
Me.lblRegistMsg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
Me.lblRegistMsg.Location = New System.Drawing.Point(11, 10)
Me.lblRegistMsg.Name = "lblRegistMsg"
Me.lblRegistMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblRegistMsg.Size = New System.Drawing.Size(433, 32)
Me.lblRegistMsg.TabIndex = 3
Me.lblRegistMsg.Text = "本アプリケーションは以下のユーザで登録されています。"
'
'frmPublicAbout
'
Me.AcceptButton = Me.OK
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.Color.White
Me.CancelButton = Me.OK
Me.ClientSize = New System.Drawing.Size(460, 271)
Me.Controls.Add(Me.GroupBox2)
Me.Controls.Add(Me.LblBuild)
Me.Controls.Add(Me.LblAppTitle_1)
Me.Controls.Add(Me.LblSubTitle_0)
Me.Controls.Add(Me.LblCreator_0)
Me.Controls.Add(Me.LblSubTitle_1)
Me.Controls.Add(Me.LblVersion)
Me.Controls.Add(Me.LblCreator_1)
Me.Controls.Add(Me.LblAppTitle_0)
Me.Controls.Add(Me.GroupBox1)
Me.Controls.Add(Me.Regist)
Me.Controls.Add(Me.OK)
Me.Controls.Add(Me.AppImage)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
Me.Location = New System.Drawing.Point(156, 125)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmPublicAbout"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
Me.Text = "バージョン情報"
CType(Me.AppImage, System.ComponentModel.ISupportInitialize).EndInit()
Me.GroupBox1.ResumeLayout(False)
Me.GroupBox1.PerformLayout()
Me.GroupBox2.ResumeLayout(False)
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
	Private WithEvents LblMail0 As Label
	Private WithEvents lblURL_1_Title As Label
    Friend WithEvents GroupBox1 As GroupBox
    Public WithEvents LblBuild As Label
    Public WithEvents LblAppTitle_1 As Label
    Public WithEvents LblSubTitle_0 As Label
    Public WithEvents LblCreator_0 As Label
    Public WithEvents LblSubTitle_1 As Label
    Public WithEvents LblVersion As Label
    Public WithEvents LblCreator_1 As Label
    Public WithEvents LblAppTitle_0 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Public WithEvents lblRegistMail As Label
    Public WithEvents lblRegistMsg As Label
    Private WithEvents lblURL_2_Title As Label
    Public WithEvents lblURL_2 As Label
#End Region

End Class
