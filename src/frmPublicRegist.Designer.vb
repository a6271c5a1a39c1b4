<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmPublicRegist
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナーで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナーで必要です。
		InitializeComponent()
	End Sub
	'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。  
	'コード エディターを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.BtnClose = New System.Windows.Forms.Button()
		Me.BtnRegist = New System.Windows.Forms.Button()
		Me.TxtRegistKey = New System.Windows.Forms.TextBox()
		Me.LblMsg = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.TxtMailAddress = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'BtnClose
		'
		Me.BtnClose.BackColor = System.Drawing.SystemColors.Control
		Me.BtnClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.BtnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BtnClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BtnClose.Location = New System.Drawing.Point(295, 119)
		Me.BtnClose.Margin = New System.Windows.Forms.Padding(4)
		Me.BtnClose.Name = "BtnClose"
		Me.BtnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BtnClose.Size = New System.Drawing.Size(90, 26)
		Me.BtnClose.TabIndex = 2
		Me.BtnClose.Text = "閉じる(&X)"
		Me.BtnClose.UseVisualStyleBackColor = False
		'
		'BtnRegist
		'
		Me.BtnRegist.BackColor = System.Drawing.SystemColors.Control
		Me.BtnRegist.Cursor = System.Windows.Forms.Cursors.Default
		Me.BtnRegist.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BtnRegist.Location = New System.Drawing.Point(202, 119)
		Me.BtnRegist.Margin = New System.Windows.Forms.Padding(4)
		Me.BtnRegist.Name = "BtnRegist"
		Me.BtnRegist.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BtnRegist.Size = New System.Drawing.Size(90, 26)
		Me.BtnRegist.TabIndex = 1
		Me.BtnRegist.Text = "登録する(&R)"
		Me.BtnRegist.UseVisualStyleBackColor = False
		'
		'TxtRegistKey
		'
		Me.TxtRegistKey.AcceptsReturn = True
		Me.TxtRegistKey.BackColor = System.Drawing.SystemColors.Window
		Me.TxtRegistKey.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TxtRegistKey.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TxtRegistKey.ImeMode = System.Windows.Forms.ImeMode.Off
		Me.TxtRegistKey.Location = New System.Drawing.Point(99, 65)
		Me.TxtRegistKey.Margin = New System.Windows.Forms.Padding(4)
		Me.TxtRegistKey.MaxLength = 40
		Me.TxtRegistKey.Name = "TxtRegistKey"
		Me.TxtRegistKey.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TxtRegistKey.Size = New System.Drawing.Size(291, 23)
		Me.TxtRegistKey.TabIndex = 0
		'
		'LblMsg
		'
		Me.LblMsg.BackColor = System.Drawing.SystemColors.Control
		Me.LblMsg.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblMsg.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
		Me.LblMsg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblMsg.Location = New System.Drawing.Point(99, 93)
		Me.LblMsg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.LblMsg.Name = "LblMsg"
		Me.LblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblMsg.Size = New System.Drawing.Size(292, 22)
		Me.LblMsg.TabIndex = 4
		Me.LblMsg.Text = "※半角で入力して下さい。大文字小文字を区別されます。"
		Me.LblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(5, 5)
		Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(147, 15)
		Me.Label1.TabIndex = 3
		Me.Label1.Text = "登録情報を入力してください。"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(5, 34)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(87, 23)
		Me.Label2.TabIndex = 5
		Me.Label2.Text = "メールアドレス："
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'TxtMailAddress
		'
		Me.TxtMailAddress.AcceptsReturn = True
		Me.TxtMailAddress.BackColor = System.Drawing.SystemColors.Window
		Me.TxtMailAddress.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TxtMailAddress.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TxtMailAddress.ImeMode = System.Windows.Forms.ImeMode.Off
		Me.TxtMailAddress.Location = New System.Drawing.Point(99, 35)
		Me.TxtMailAddress.Margin = New System.Windows.Forms.Padding(4)
		Me.TxtMailAddress.MaxLength = 512
		Me.TxtMailAddress.Name = "TxtMailAddress"
		Me.TxtMailAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TxtMailAddress.Size = New System.Drawing.Size(291, 23)
		Me.TxtMailAddress.TabIndex = 0
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(5, 65)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(87, 23)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "登録キー："
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'frmPublicRegist
		'
		Me.AcceptButton = Me.BtnRegist
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.BtnClose
		Me.ClientSize = New System.Drawing.Size(398, 154)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.BtnClose)
		Me.Controls.Add(Me.BtnRegist)
		Me.Controls.Add(Me.TxtMailAddress)
		Me.Controls.Add(Me.TxtRegistKey)
		Me.Controls.Add(Me.LblMsg)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Location = New System.Drawing.Point(3, 18)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPublicRegist"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.Text = "新規登録"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public WithEvents BtnClose As System.Windows.Forms.Button
	Public WithEvents BtnRegist As System.Windows.Forms.Button
	Public WithEvents TxtRegistKey As System.Windows.Forms.TextBox
	Public WithEvents LblMsg As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents TxtMailAddress As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
#End Region 
End Class
