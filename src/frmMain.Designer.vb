<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ilAppLogo = New System.Windows.Forms.ImageList(Me.components)
        Me.MnuMain = New System.Windows.Forms.MenuStrip
        Me.MnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuReadme = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuLicense = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'ilAppLogo
        '
        Me.ilAppLogo.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilAppLogo.ImageSize = New System.Drawing.Size(64, 64)
        Me.ilAppLogo.TransparentColor = System.Drawing.Color.Transparent
        ' The application logo art is missing: a blank 64x64 image stands in its place.
        Me.ilAppLogo.Images.Add(New System.Drawing.Bitmap(64, 64))
        '
        'MnuMain
        '
        Me.MnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuHelp})
        Me.MnuMain.Location = New System.Drawing.Point(0, 0)
        Me.MnuMain.Name = "MnuMain"
        Me.MnuMain.Size = New System.Drawing.Size(640, 24)
        Me.MnuMain.TabIndex = 0
        '
        'MnuHelp
        '
        Me.MnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuReadme, Me.MnuLicense, Me.MnuAbout})
        Me.MnuHelp.Name = "MnuHelp"
        Me.MnuHelp.Text = "ヘルプ(&H)"
        '
        'MnuReadme
        '
        Me.MnuReadme.Name = "MnuReadme"
        Me.MnuReadme.Text = "アプリケーション概要(&O)..."
        '
        'MnuLicense
        '
        Me.MnuLicense.Name = "MnuLicense"
        Me.MnuLicense.Text = "ご利用条件(&L)..."
        '
        'MnuAbout
        '
        Me.MnuAbout.Name = "MnuAbout"
        Me.MnuAbout.Text = "バージョン情報(&A)..."
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 400)
        Me.Controls.Add(Me.MnuMain)
        Me.MainMenuStrip = Me.MnuMain
        Me.Name = "frmMain"
        Me.Text = "CalvoRo"
        Me.MnuMain.ResumeLayout(False)
        Me.MnuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ilAppLogo As System.Windows.Forms.ImageList
    Friend WithEvents MnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents MnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuReadme As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuLicense As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuAbout As System.Windows.Forms.ToolStripMenuItem

End Class
