Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' My.Settings: the project's settings, as Settings.Designer.vb's auto-save block calls them.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.CalvoRo.Settings
            Get
                Return Global.CalvoRo.Settings.Default
            End Get
        End Property

    End Module

End Namespace
