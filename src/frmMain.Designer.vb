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
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 400)
        Me.Name = "frmMain"
        Me.Text = "CalvoRo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ilAppLogo As System.Windows.Forms.ImageList

End Class
