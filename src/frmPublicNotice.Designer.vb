<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPublicNotice
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnInfo = New System.Windows.Forms.Button()
        Me.BtnEnd = New System.Windows.Forms.Button()
        Me.TxtNotice1 = New System.Windows.Forms.TextBox()
        Me.TxtNotice2 = New System.Windows.Forms.TextBox()
        Me.TxtNotice3 = New System.Windows.Forms.TextBox()
        Me.BtnRegist = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(303, 92)
        Me.BtnOK.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(69, 23)
        Me.BtnOK.TabIndex = 0
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnInfo
        '
        Me.BtnInfo.Location = New System.Drawing.Point(7, 92)
        Me.BtnInfo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BtnInfo.Name = "BtnInfo"
        Me.BtnInfo.Size = New System.Drawing.Size(93, 23)
        Me.BtnInfo.TabIndex = 1
        Me.BtnInfo.Text = "利用規約(&L)..."
        Me.BtnInfo.UseVisualStyleBackColor = True
        '
        'BtnEnd
        '
        Me.BtnEnd.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnEnd.Location = New System.Drawing.Point(226, 92)
        Me.BtnEnd.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BtnEnd.Name = "BtnEnd"
        Me.BtnEnd.Size = New System.Drawing.Size(73, 23)
        Me.BtnEnd.TabIndex = 2
        Me.BtnEnd.Text = "終了"
        Me.BtnEnd.UseVisualStyleBackColor = True
        '
        'TxtNotice1
        '
        Me.TxtNotice1.BackColor = System.Drawing.SystemColors.Control
        Me.TxtNotice1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtNotice1.Location = New System.Drawing.Point(11, 7)
        Me.TxtNotice1.Multiline = True
        Me.TxtNotice1.Name = "TxtNotice1"
        Me.TxtNotice1.ReadOnly = True
        Me.TxtNotice1.Size = New System.Drawing.Size(361, 15)
        Me.TxtNotice1.TabIndex = 3
        Me.TxtNotice1.TabStop = False
        Me.TxtNotice1.Text = "XXXXXはシェアウェアです。"
        '
        'TxtNotice2
        '
        Me.TxtNotice2.BackColor = System.Drawing.SystemColors.Control
        Me.TxtNotice2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtNotice2.Location = New System.Drawing.Point(18, 28)
        Me.TxtNotice2.Multiline = True
        Me.TxtNotice2.Name = "TxtNotice2"
        Me.TxtNotice2.ReadOnly = True
        Me.TxtNotice2.Size = New System.Drawing.Size(354, 33)
        Me.TxtNotice2.TabIndex = 3
        Me.TxtNotice2.TabStop = False
        Me.TxtNotice2.Text = "XXXXXはシェアウェアです。"
        '
        'TxtNotice3
        '
        Me.TxtNotice3.BackColor = System.Drawing.SystemColors.Control
        Me.TxtNotice3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtNotice3.Location = New System.Drawing.Point(18, 62)
        Me.TxtNotice3.Multiline = True
        Me.TxtNotice3.Name = "TxtNotice3"
        Me.TxtNotice3.ReadOnly = True
        Me.TxtNotice3.Size = New System.Drawing.Size(354, 18)
        Me.TxtNotice3.TabIndex = 3
        Me.TxtNotice3.TabStop = False
        Me.TxtNotice3.Text = "XXXXXはシェアウェアです。"
        '
        'BtnRegist
        '
        Me.BtnRegist.BackColor = System.Drawing.SystemColors.Control
        Me.BtnRegist.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnRegist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnRegist.Location = New System.Drawing.Point(106, 92)
        Me.BtnRegist.Name = "BtnRegist"
        Me.BtnRegist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnRegist.Size = New System.Drawing.Size(88, 23)
        Me.BtnRegist.TabIndex = 6
        Me.BtnRegist.Text = "新規登録(&R)..."
        Me.BtnRegist.UseVisualStyleBackColor = True
        '
        'frmPublicNotice
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnEnd
        Me.ClientSize = New System.Drawing.Size(378, 120)
        Me.Controls.Add(Me.BtnRegist)
        Me.Controls.Add(Me.TxtNotice3)
        Me.Controls.Add(Me.TxtNotice2)
        Me.Controls.Add(Me.TxtNotice1)
        Me.Controls.Add(Me.BtnEnd)
        Me.Controls.Add(Me.BtnInfo)
        Me.Controls.Add(Me.BtnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPublicNotice"
        Me.ShowIcon = False
        Me.Text = "アプリケーションご利用にあたり"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnInfo As System.Windows.Forms.Button
    Friend WithEvents BtnEnd As System.Windows.Forms.Button
    Friend WithEvents TxtNotice1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNotice2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNotice3 As System.Windows.Forms.TextBox
    Public WithEvents BtnRegist As System.Windows.Forms.Button
End Class
