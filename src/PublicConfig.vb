' Reads and writes "name = value" settings in plain text config files, and holds registry paths
' and shared constants. GetConfigValue scans the file line by line and returns the first matching
' value. SetConfigValue copies every line into a ".Temp" file, replacing or appending the setting,
' then swaps that file in for the original. Both report errors through ReportError and GetErrorMsg
' and close their file numbers before returning. SetAplRegRoot fills xRegRootStr and
' xRegStartupStr, and must run before either is read.
Option Strict Off
Option Explicit On
Friend Module PublicConfig
	
	'******************************************
	' Function:
	'   引数で指定されたコンフィグファイルから
	'   指定されたコンフィグデータを取得する
	' Syntax:
	'   value = GetConfigValue(valuename, filename)
	' Argument:
	'   valuename: (I) コンフィグデータ名
	'   filename:  (I) コンフィグファイル名
	'   value:     (O) コンフィグデータ値
	' Return Value:
	'   コンフィグデータ値
	' Description:
	'   指定されたコンフィグファイルから該当するコンフィグデータを取得する.
	'   該当するコンフィグデータが見つかれば、その値を返す.
	'   見つからなければ、""を返す.
	'******************************************
    Public Function GetConfigValue(ByRef xValueName As String, ByRef xFileName As String) As String
        '''''''''''''''''''''''''''''''''''''''''''''
        ' 定数/変数宣言
        '''''''''''''''''''''''''''''''''''''''''''''
        ' 作業用変数
        Dim ret As String
        Dim temp As String
        ' Holds a file number from FreeFile; the file is only opened after the error handler is in
        ' place, so a failed open still reaches ErrorProc.
        Dim ConfigFile As Short
        '''''''''''''''''''''''''''''''''''''''''''''
        ' 実処理部
        '''''''''''''''''''''''''''''''''''''''''''''
        ' デフォルト値の設定
        ret = ""

        ' 空いているファイルナンバーを取得する
        ConfigFile = FreeFile()
        ' エラー発生時処理へ
        On Error GoTo ErrorProc
        ' ファイルをオープンする
        FileOpen(ConfigFile, xFileName, OpenMode.Input)
        ' ファイルの終わりまでループする
        Do Until EOF(ConfigFile)
            temp = LineInput(ConfigFile)                ' 一行入力
            ' Only leading spaces are removed, so indented settings and indented "#" comments are
            ' still recognised, while trailing spaces stay in the value.
            temp = LTrim(temp)                          ' 前技の空白を落とす
            ' 空行, コメント文でない
            If temp <> "" And Left(temp, 1) <> "#" Then
                ' 指定されたコンフィグ名が含まれている
                If LCase(Left(temp, Len(xValueName))) = LCase(xValueName) Then
                    ' The name is matched as a case-insensitive prefix, so a longer name can match
                    ' too; the "=" check below rejects it. Example: with name "Port", the line
                    ' "PortNo = 5" leaves "No = 5" and is skipped, while "port = 80" leaves "= 80"
                    ' and returns "80".
                    temp = LTrim(Mid(temp, Len(xValueName) + 1))    ' [=]を含む後続文字列の先頭の空白を落とす
                    ' [=]で始まっていれば該当コンフィグデータ文字列とする
                    If Left(temp, 1) = "=" Then
                        ret = LTrim(Mid(temp, 2))   ' []を含む後続の空白を落としたものをリターン値とする
                        ' The first matching line wins; any later duplicates are ignored.
                        Exit Do
                    End If
                End If
            End If
        Loop
        ' ファイルをクローズする
        FileClose(ConfigFile)
        ' A missing name gives "", so callers cannot tell an absent setting from an empty value.
        GetConfigValue = ret

        Exit Function

        '''''''''''''''''''''''''''''''''''''''''''''
        ' エラー発生時処理
        '''''''''''''''''''''''''''''''''''''''''''''
    ErrorProc:
        ' Every error is reported first, then the file is closed and ret is returned, which is
        ' normally still "".
        ReportError(GetErrorMsg(Err.Number, ERR_MSG_TYPE_VB, xFileName))

        Select Case Err.Number
            Case 53
                ' ファイルをクローズする
                FileClose(ConfigFile)
                GetConfigValue = ret
                Exit Function
        End Select

        FileClose(ConfigFile)                       ' 読み込み中のエラーでもファイルをクローズする
        GetConfigValue = ret
        Exit Function

    End Function
    
	'******************************************
    ' Function:
    '   引数で指定されたコンフィグファイルから
    '   指定されたコンフィグデータを設定する
	' Syntax:
	'   SetConfigValue(valuename, value, filename)
	' Argument:
	'   valuename: (I) コンフィグデータ名
    '   value:     (I) コンフィグデータ値
    '   filename:  (I) コンフィグファイル名
	' Description:
    '   指定されたコンフィグファイルから該当するコンフィグデータを取得する.
    '   指定されたコンフィグデータ名が見つかれば、指定されたコンフィグデータ
    '   値に置換する.
    '   該当コンフィグデータ名が見つからなければ、指定されたコンフォグファイル
    '   に該当データを追加する.
	'******************************************
    Public Sub SetConfigValue(ByRef xValueName As String, ByRef xValue As String, ByRef xFileName As String)
        '''''''''''''''''''''''''''''''''''''''''''''
        ' 定数/変数宣言
        '''''''''''''''''''''''''''''''''''''''''''''
        Dim OldFile As Short
        ' Stays 0 until FreeFile is called for the temp file; the error handler uses this to know
        ' whether that file was ever opened.
        Dim NewFile As Short
        Dim temp As String
        Dim NewFileName As String
        Dim NewConfig As String
        ' Becomes True once any line is replaced; the loop does not stop there, so every matching
        ' line is rewritten.
        Dim maked As Boolean
        Dim ConfigName As String
        '''''''''''''''''''''''''''''''''''''''''''''
        ' 実処理部
        '''''''''''''''''''''''''''''''''''''''''''''
        ' 初期化
        temp = ""
        ' 新ファイル名の設定
        NewFileName = xFileName & ".Temp"
        ' 置き換えるコンフィグの設定
        NewConfig = xValueName & "=" & xValue
        ' 空いているファイル番号の取得
        OldFile = FreeFile()
        ' エラー発生時処理へ
        On Error GoTo ErrorProc
        ' 旧ファイルをオープン
        FileOpen(OldFile, xFileName, OpenMode.Input)
        ' 空いているファイル番号の取得
        NewFile = FreeFile()
        ' 新ファイルオープン
        FileOpen(NewFile, NewFileName, OpenMode.Output)

        ' 追加/更新の各フラグ初期化
        maked = False
        ' ファイルループ
        Do Until EOF(OldFile)
            temp = LineInput(OldFile)                   ' 一行入力
            ' The copied line keeps this left trim, so the rewrite strips indentation from every
            ' line, including comments. Blank lines are written back as empty lines.
            temp = LTrim(temp)                          ' 前技の空白を落とす
            ' 空行, コメント文でない
            If temp <> "" And Left(temp, 1) <> "#" Then
                ' 比較用にコンフィグに含まれる空白を落とす（書き戻す行はそのまま）
                ConfigName = Replace(temp, " ", "")
                ' 指定されたコンフィグ名が含まれている
                If LCase(Left(ConfigName, Len(xValueName) + 1)) = LCase(xValueName & "=") Then
                    ' The replacement is written in the form name=value with no spaces, whatever
                    ' spacing the old line used.
                    temp = NewConfig            ' 指定された値に置換する
                    maked = True                ' 更新フラグ「真」
                End If
            End If
            ' コンフィグファイルに書き込む
            PrintLine(NewFile, temp)
        Loop

        ' 更新されていなければ追加する
        If Not maked Then
            ' An absent setting is appended as the last line of the new file.
            PrintLine(NewFile, NewConfig)
        End If

        ' 新旧ファイルの設定
        FileClose(OldFile)
        ' Both files must be closed before the original can be deleted and the temp file renamed
        ' onto its name; Kill comes first because Rename fails when the target already exists.
        FileClose(NewFile)
        Kill(xFileName)
        Rename(NewFileName, xFileName)

        Exit Sub
        '''''''''''''''''''''''''''''''''''''''''''''
        ' エラー発生時処理
        '''''''''''''''''''''''''''''''''''''''''''''
ErrorProc:
        ReportError(GetErrorMsg(Err.Number, ERR_MSG_TYPE_VB, xFileName))

        Select Case Err.Number
            ' Error 53 is the VB runtime "file not found", raised when the original file is
            ' missing, so no file is created in that case.
            Case 53
                ' ファイルをクローズする
                FileClose(OldFile)
            Case Else
                ' 両ファイルをクローズし、旧ファイルが残っていれば書きかけの新ファイルを消す
                FileClose(OldFile)
                If NewFile <> 0 Then FileClose(NewFile)
                ' The temp file is deleted only while the original still exists. If a failure
                ' comes after Kill but before Rename, the temp file holding the new content is
                ' kept.
                If Dir(xFileName) <> "" And Dir(NewFileName) <> "" Then Kill(NewFileName)
        End Select

    End Sub

End Module

''' <summary>
''' Shared constants and the two registry path strings that SetAplRegRoot fills.
''' </summary>
Friend Module PublicConst

    Public Const SOFTWARE_REG_KEY As String = "SOFTWARE\Example Vendor\"
    Public Const SOFTWARE_REG_KEY_DBG As String = "SOFTWARE\Example Vendor_Debug\"
    ''' <summary>
    ''' Empty until SetAplRegRoot runs.
    ''' </summary>
    Public xRegRootStr As String
    Public Const STARTUP_REG_KEY As String = "Software\Microsoft\Windows\CurrentVersion\Run\"
    Public xRegStartupStr As String
    Public Const FILE_EXT_LOG As String = ".log"
    Public Const FILE_EXT_EXE As String = ".exe"
    Public Const FILE_EXT_TXT As String = ".txt"
    ' 色指定コード
    Public Const COLOR_NO_DISABLE As Integer = &H8000000F
    Public Const COLOR_NO_ENABLE As Integer = &H80000005
    Public Const COLOR_NO_STRING As Integer = &H80000012
    Public Const COLOR_NO_WINDOWBACK As Integer = &H80000005
    Public Const COLOR_NO_GRAY As Integer = &H808080
    Public Const COLOR_NO_RED As Integer = &HFF
    Public Const COLOR_NO_BLUE As Integer = &HC00000
    Public Const COLOR_NO_PINK As Integer = &HC000C0
    Public Const COLOR_NO_BROWN As Integer = &H40C0
    Public Const COLOR_NO_GREEN As Integer = &HC000
    ' チェックボックス
    Public Const CHK_BOX_ON As Short = &H1S
    Public Const CHK_BOX_OFF As Short = &H0S
    ' デフォルトレジストリキー
    Public Const PUBLIC_REG_KEY_DEBUG As String = "DebugMode"
    ' デバッグモード指定で表示するwindowタイトル
    Public Const PUBLIC_DEBUG_WND_TITLE As String = " -> Debugモード！"
    ' 定数定義
    Public Const ERROR_SUCCESS As Short = 0
    Public Const ERROR_MORE_DATA As Short = 234
    Public Const ERROR_NO_MORE_ITEMS As Short = 259
    Public Const INVALID_HANDLE_VALUE As Integer = -1
    ''' <summary>
    ''' Passed to GetErrorMsg by both config routines to mark Err.Number as a VB runtime error code.
    ''' </summary>
    Public Const ERR_MSG_TYPE_VB As Short = 1
    Public Const ERR_MSG_TYPE_WINAPI As Short = 2

    Public Sub SetAplRegRoot()
        ' Must run before xRegRootStr is used. Debug mode gets its own vendor key, so its registry
        ' values stay apart from the normal ones. Example: "SOFTWARE\Example
        ' Vendor_Debug\CalvoRo\".
        If bDebugFlag Then   ' デバッグモードFlag = 真なら
            ' デバッグモード用のRoot(ソフトウエアキーのパス)を自動設定する
            xRegRootStr = SOFTWARE_REG_KEY_DBG + REG_ROOT_APL
        Else
            xRegRootStr = SOFTWARE_REG_KEY + REG_ROOT_APL
        End If

        ' The startup key is the same in debug and normal mode; only the application root changes.
        xRegStartupStr = STARTUP_REG_KEY
    End Sub

End Module
