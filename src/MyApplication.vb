Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The start: the compiler's WindowsForms Main runs this application. BelvoVan_PublicInitial
    ''' (terms consent, first-start record, licence check) runs at Startup, before frmMain is made
    ''' and shown.
    ''' </summary>
    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CalvoRo.frmMain
        End Sub

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Call BelvoVan_PublicInitial()
        End Sub

    End Class

End Namespace
