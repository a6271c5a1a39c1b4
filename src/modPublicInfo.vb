' Declares shared integer codes that pick a form's mode: asking permission to proceed, its
' re-query variant, or information display.
Option Strict Off
Option Explicit On

Imports System.Security.Cryptography
Imports System.Windows.Forms

Module modPublicInfo
    '手続き用----------------------------------------------------------------------------------------
    Public Const FRM_INFO_MODE_PERMISSION As Integer = 10 'フォームモード（処理の可否を問う）
    ''' <summary>
    ''' All three mode values differ, so one integer comparison tells the modes apart.
    ''' </summary>
    Public Const FRM_INFO_MODE_PERMISSION_REDISP As Integer = 11 'フォームモード（再照会タイプ）
    Public Const FRM_INFO_MODE_INFORMATION As Integer = 2 'フォームモード（情報表示）

End Module
