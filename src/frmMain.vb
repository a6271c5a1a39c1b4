''' <summary>
''' Main window. Its ImageList ilAppLogo holds the application logo that frmPublicAbout shows.
''' </summary>
Public Class frmMain

End Class
