' Shared helpers for a Windows Forms application: Win32 API declarations and constants, dialog
' wrappers, string, path and date formatting, registry and INI storage, CSV, SYLK and text
' transfer between files and ListView or TextBox controls, and finding, closing or ending other
' programs by executable name. Module fields hold the state the helpers share: bDebugFlag from
' CompiledCheck, bBeepFlag for the warning beeps, and the two registry keys that InitRegistry
' opens and every registry helper then reads through, so InitRegistry must run before any of them,
' as the startup sub near the end of the module arranges. Most file routines follow one pattern:
' take a FreeFile number, trap errors with On Error GoTo, then show GetErrorMsg text through
' ReportError. The process helpers chain together: TerminateProcessFromName takes an open handle
' from GetProcessHandleFromName and closes it, and CloseWindowFromModuleName names each window's
' program through GetModuleNameFromWindowHandle.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Win32

Module PublicModule
    '********************************************************************************
    'モジュール変数定義
    '********************************************************************************
    Public bDebugFlag As Boolean        'デバッグ環境
    Public Const TITLE_STRING_DEBUG As String = "　　★Debugモード★ "   'タイトルバー用Debug用文字列

    '********************************************************************************
    'レジストリ関係モジュール変数定義
    '********************************************************************************
    Public RegRootKey As RegistryKey                    'アプリレジストリルート
    ''' <summary>
    ''' RegRootKey and this key are Nothing until InitRegistry runs, so every helper ending in "2"
    ''' and every *RegUserRun helper throws a NullReferenceException if called earlier. Once opened,
    ''' both keys stay open in these fields for the life of the process. This one is the startup key
    ''' under HKEY_CURRENT_USER named by PublicConst.xRegStartupStr, and only SetRegUserRun,
    ''' GetRegUserRun and DeleteRegUserRun use it.
    ''' </summary>
    Public RegStartupUserKey As RegistryKey             'スタートアップレジストリ（ＨＫＥＹ_CURRENT_USER)

    '********************************************************************************
    '構造体定義
    '********************************************************************************
    Structure FILETIME
        ''' <summary>
        ''' Two 32-bit halves of a 64-bit time value, low part first as the Win32 layout expects;
        ''' here it serves only as the out-parameter type in the RegEnumKeyEx declaration.
        ''' </summary>
        Dim dwLowDateTime As Integer
        Dim dwHighDateTime As Integer
    End Structure

    Structure POINTAPI
        ''' <summary>
        ''' Screen point in pixels, passed ByRef so that GetCursorPos can fill it and
        ''' ChildWindowFromPoint can read it.
        ''' </summary>
        Dim X As Integer
        Dim Y As Integer
    End Structure

    Structure PROCESSENTRY32
        ''' <summary>
        ''' Size must hold the structure's byte size before Process32First is called, which
        ''' GetModuleNameFromWindowHandle does with Len(di). The API fills the remaining fields for
        ''' each process in the snapshot.
        ''' </summary>
        Dim Size As Integer
        Dim RefCount As Integer
        Dim ProcessID As Integer
        Dim HeapID As Integer
        Dim ModuleID As Integer
        Dim ThreadCount As Integer
        Dim ParentProcessID As Integer
        Dim BasePriority As Integer
        Dim Flags As Integer
        ''' <summary>
        ''' The executable name arrives as a fixed 260-element character array laid out inline and
        ''' padded with null characters, so readers cut it at the first Chr(0), as
        ''' GetModuleNameFromWindowHandle does.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=260), VBFixedString(260)> Dim FileName() As Char
    End Structure

    Structure RECT
        ''' <summary>
        ''' Field order left, top, right, bottom matches the Win32 RECT that GetWindowRect fills.
        ''' Only dLeft and dTop are read, to turn screen coordinates into window-relative ones in
        ''' GetObjectInfoUnderMouse.
        ''' </summary>
        Dim dLeft As Integer
        Dim dTop As Integer
        Dim dRight As Integer
        Dim dBottom As Integer
    End Structure

    Structure SECURITY_ATTRIBUTES
        Dim nLength As Integer
        Dim lpSecurityDescriptor As Integer
        Dim bInheritHandle As Integer
    End Structure

    '********************************************************************************
    'API関数定義
    '********************************************************************************

    'ウインドウハンドル関連定数
    Public Const GW_CHILD As Short = 5
    ''' <summary>
    ''' Commands for GetWindow. CloseWindowFromModuleName uses GW_CHILD on the desktop to reach the
    ''' first top-level window, GW_HWNDNEXT to step down the z-order and GW_OWNER to leave out owned
    ''' windows.
    ''' </summary>
    Public Const GW_HWNDFIRST As Short = 0
    Public Const GW_HWNDLAST As Short = 1
    Public Const GW_HWNDNEXT As Short = 2
    Public Const GW_HWNDPREV As Short = 3
    Public Const GW_MAX As Short = 5
    Public Const GW_OWNER As Short = 4
    ''' <summary>
    ''' Special insert-after handles for SetWindowPos. They are declared as Short but widen to
    ''' Integer at the call, so the negative values are kept.
    ''' </summary>
    Public Const HWND_TOPMOST As Short = -1
    Public Const HWND_NOTOPMOST As Short = -2
    ''' <summary>
    ''' SWP_NOOWNERZORDER and SWP_NOREPOSITION carry the same flag value. Combined with SWP_NOMOVE
    ''' and SWP_NOSIZE, SetWindowTopmost changes only the z-order and ignores the zero position and
    ''' size it passes.
    ''' </summary>
    Public Const SWP_NOOWNERZORDER As Integer = &H200
    Public Const SWP_NOREPOSITION As Integer = &H200
    Public Const SWP_NOMOVE As Integer = &H2
    Public Const SWP_NOSIZE As Integer = &H1

    ''' <summary>
    ''' Index for GetWindowLong that returns a child window's control ID, as read in
    ''' GetObjectInfoUnderMouse.
    ''' </summary>
    Public Const GWL_ID As Short = (-12)

    'プロセス/スレッド関連定数
    Public Const PROCESS_QUERY_INFORMATION As Integer = &H400
    ''' <summary>
    ''' These access rights are OR'd together for OpenProcess in GetProcessHandleFromName; the Short
    ''' values widen to Integer when combined with PROCESS_QUERY_INFORMATION.
    ''' </summary>
    Public Const PROCESS_VM_OPERATION As Short = &H8
    Public Const PROCESS_VM_READ As Short = &H10
    Public Const PROCESS_VM_WRITE As Short = &H20
    Public Const PROCESS_TERMINATE As Short = &H1
    Public Const SIZEOF_PROCESSENTRY32 As Integer = 296
    Public Const TH32CS_SNAPALL As Integer = &HF
    Public Const TH32CS_SNAPHEAPLIST As Integer = &H1
    Public Const TH32CS_INHERIT As Integer = &H80000001
    ''' <summary>
    ''' Flag passed to CreateToolhelp32Snapshot so that only the process list is captured, which is
    ''' all GetModuleNameFromWindowHandle walks.
    ''' </summary>
    Public Const TH32CS_SNAPPROCESS As Integer = &H2
    Public Const TH32CS_SNAPTHREAD As Integer = &H4
    Public Const TH32CS_SNAPMODULE As Integer = &H8

    'ShellExecute関数定数
    Public Const SW_SHOW As Short = 5

    'レジストリ関数関連定数
    Public Const HKEY_CLASSES_ROOT As Integer = &H80000000
    Public Const HKEY_CURRENT_USER As Integer = &H80000001
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Public Const HKEY_CURRENT_CONFIG As Integer = &H80000005
    Public Const REG_OPTION_NON_VOLATILE As Short = 0
    Public Const REG_DWORD As Short = 4
    Public Const REG_EXPAND_SZ As Short = 2
    Public Const REG_SZ As Short = 1
    Public Const REG_BINARY As Short = 3
    Public Const READ_CONTROL As Integer = &H20000
    Public Const SYNCHRONIZE As Integer = &H100000
    Public Const STANDARD_RIGHTS_ALL As Integer = &H1F0000
    Public Const STANDARD_RIGHTS_EXECUTE As Integer = READ_CONTROL
    Public Const STANDARD_RIGHTS_READ As Integer = READ_CONTROL
    Public Const STANDARD_RIGHTS_REQUIRED As Integer = &HF0000
    Public Const STANDARD_RIGHTS_WRITE As Integer = READ_CONTROL
    Public Const KEY_QUERY_VALUE As Integer = &H1
    Public Const KEY_CREATE_LINK As Integer = &H20
    Public Const KEY_CREATE_SUB_KEY As Integer = &H4
    Public Const KEY_ENUMERATE_SUB_KEYS As Integer = &H8
    Public Const KEY_EVENT As Integer = &H1
    Public Const KEY_NOTIFY As Integer = &H10
    Public Const KEY_READ As Boolean = (STANDARD_RIGHTS_READ Or KEY_QUERY_VALUE Or KEY_ENUMERATE_SUB_KEYS Or KEY_NOTIFY) And (Not SYNCHRONIZE)
    Public Const KEY_SET_VALUE As Integer = &H2
    Public Const KEY_WRITE As Boolean = (STANDARD_RIGHTS_WRITE Or KEY_SET_VALUE Or KEY_CREATE_SUB_KEY) And (Not SYNCHRONIZE)
    Public Const KEY_EXECUTE As Boolean = (KEY_READ) And (Not SYNCHRONIZE)
    Public Const KEY_ALL_ACCESS As Boolean = (STANDARD_RIGHTS_ALL Or KEY_QUERY_VALUE Or KEY_SET_VALUE Or KEY_CREATE_SUB_KEY Or KEY_ENUMERATE_SUB_KEYS Or KEY_NOTIFY Or KEY_CREATE_LINK) And (Not SYNCHRONIZE)

    'ファイル管理関数関連定数
    Public Const DRIVE_REMOVABLE As Short = 2
    Public Const DRIVE_FIXED As Short = 3
    Public Const DRIVE_REMOTE As Short = 4
    Public Const DRIVE_CDROM As Short = 5
    Public Const DRIVE_RAMDISK As Short = 6
    Public Const FILE_ATTRIBUTE_ARCHIVE As Integer = &H20
    Public Const FILE_ATTRIBUTE_COMPRESSED As Integer = &H800
    Public Const FILE_ATTRIBUTE_DIRECTORY As Integer = &H10
    Public Const FILE_ATTRIBUTE_HIDDEN As Integer = &H2
    Public Const FILE_ATTRIBUTE_NORMAL As Integer = &H80
    Public Const FILE_ATTRIBUTE_READONLY As Integer = &H1
    Public Const FILE_ATTRIBUTE_SYSTEM As Integer = &H4
    Public Const FILE_ATTRIBUTE_TEMPORARY As Integer = &H100

    'Windowメッセージ関連定数
    Public Const WM_NULL As Integer = &H0
    Public Const WM_DESTROY As Integer = &H2
    ''' <summary>
    ''' Posted by CloseWindowFromModuleName. A window receiving it handles it like a click on its
    ''' close box, so it may still ask the user or refuse.
    ''' </summary>
    Public Const WM_CLOSE As Integer = &H10
    Public Const WM_QUIT As Integer = &H12
    Public Const WM_SETFOCUS As Integer = &H7

    '*******************************************************************************
    'kernel32 API関数定義
    '*******************************************************************************
    Public Declare Function GetLastError Lib "kernel32" Alias "GetLastError" () As Integer
    ''' <summary>
    ''' Declared with the ANSI entry point and a caller-supplied String buffer. GetDLLErrorMessage
    ''' calls it with FORMAT_MESSAGE_FROM_SYSTEM and FORMAT_MESSAGE_IGNORE_INSERTS, so the system
    ''' writes into that fixed buffer instead of allocating one.
    ''' </summary>
    Public Declare Function FormatMessage Lib "kernel32" Alias "FormatMessageA" (ByVal dwFlags As Integer, ByRef lpSource As IntPtr, ByVal dwMessageId As Integer, ByVal dwLanguageId As Integer, ByVal lpBuffer As String, ByVal nSize As Integer, ByRef Arguments As Integer) As Integer

    'FormatMessage関数定数
    Public Const FORMAT_MESSAGE_ALLOCATE_BUFFER As Integer = &H100
    Public Const FORMAT_MESSAGE_ARGUMENT_ARRAY As Integer = &H2000
    Public Const FORMAT_MESSAGE_FROM_HMODULE As Integer = &H800
    Public Const FORMAT_MESSAGE_FROM_STRING As Integer = &H400
    Public Const FORMAT_MESSAGE_FROM_SYSTEM As Integer = &H1000
    Public Const FORMAT_MESSAGE_IGNORE_INSERTS As Integer = &H200
    Public Const FORMAT_MESSAGE_MAX_WIDTH_MASK As Integer = &HFF

    '*******************************************************************************
    'user32 API関数定義
    '*******************************************************************************
    'ウインドウハンドル関連
    Public Declare Function GetWindow Lib "user32" Alias "GetWindow" (ByVal hwnd As Integer, ByVal wCmd As Integer) As Integer

    'レジストリ関連
    Public Declare Function RegOpenKey Lib "advapi32.dll" Alias "RegOpenKeyA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByRef phkResult As Integer) As Integer
    Public Declare Function RegOpenKeyEx Lib "advapi32.dll" Alias "RegOpenKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
    Public Declare Function RegCreateKey Lib "advapi32.dll" Alias "RegCreateKeyA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByRef phkResult As Integer) As Integer
    Public Declare Function RegCreateKeyEx Lib "advapi32.dll" Alias "RegCreateKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal Reserved As Integer, ByVal lpClass As String, ByVal dwOptions As Integer, ByVal samDesired As Integer, ByVal lpSecurityAttributes As String, ByRef phkResult As Integer, ByRef lpdwDisposition As Integer) As Integer
    Public Declare Function RegQueryValue Lib "advapi32.dll" Alias "RegQueryValueA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal lpValue As String, ByRef lpcbValue As Integer) As Integer
    Public Declare Function RegQueryValueEx Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByRef lpData As String, ByRef lpcbData As Integer) As Integer
    Public Declare Function RegSetValueEx Lib "advapi32.dll" Alias "RegSetValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByRef lpData As String, ByVal cbData As Integer) As Integer
    Public Declare Function RegCloseKey Lib "advapi32.dll" Alias "RegCloseKey" (ByVal hKey As Integer) As Integer
    Public Declare Function RegDeleteValue Lib "advapi32.dll" Alias "RegDeleteValueA" (ByVal hKey As Integer, ByVal lpValueName As String) As Integer
    Public Declare Function RegDeleteKey Lib "advapi32.dll" Alias "RegDeleteKeyA" (ByVal hKey As Integer, ByVal lpSubKey As String) As Integer
    Public Declare Function RegEnumKeyEx Lib "advapi32.dll" Alias "RegEnumKeyExA" (ByVal hKey As Integer, ByVal dwIndex As Integer, ByVal lpName As String, ByRef lpcbName As Integer, ByVal lpReserved As Integer, ByVal lpClass As String, ByRef lpcbClass As Integer, ByRef lpftLastWriteTime As FILETIME) As Integer

    'テキストメッセージ関連
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
    Public Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public Declare Function RegisterWindowMessage Lib "user32" Alias "RegisterWindowMessageA" (ByVal lpString As String) As Integer

    'ディスプレイ関連
    Public Declare Function GetWindowRect Lib "user32" Alias "GetWindowRect" (ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer
    Public Declare Function IsIconic Lib "user32" Alias "IsIconic" (ByVal hwnd As Integer) As Integer
    Public Declare Function OpenIcon Lib "user32" Alias "OpenIcon" (ByVal hwnd As Integer) As Integer
    Public Declare Function SetActiveWindow Lib "user32" Alias "SetActiveWindow" (ByVal hwnd As Integer) As Integer
    Public Declare Function SetForegroundWindow Lib "user32" Alias "SetForegroundWindow" (ByVal hwnd As Integer) As Integer
    Public Declare Function IsWindowVisible Lib "user32" Alias "IsWindowVisible" (ByVal hwnd As Integer) As Integer

    'アプリ名情報取得関連
    Public Declare Function GetModuleFileName Lib "kernel32" Alias "GetModuleFileNameA" (ByVal hModule As Integer, ByVal lpFileName As String, ByVal nSize As Integer) As Integer

    'ウインドウ表示関係
    Public Declare Function GetDesktopWindow Lib "user32" Alias "GetDesktopWindow" () As Integer
    Public Declare Function SetWindowPos Lib "user32" Alias "SetWindowPos" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer

    'マウス位置関連
    Public Declare Function GetCursorPos Lib "user32" Alias "GetCursorPos" (ByRef lpPoint As POINTAPI) As Integer
    Public Declare Function WindowFromPoint Lib "user32" Alias "WindowFromPoint" (ByVal xPoint As Integer, ByVal yPoint As Integer) As Integer
    Public Declare Function ChildWindowFromPoint Lib "user32" Alias "ChildWindowFromPoint" (ByVal hWndParent As Integer, ByRef pt As POINTAPI) As Integer
    Public Declare Function GetWindowText Lib "user32" Alias "GetWindowTextA" (ByVal hwnd As Integer, ByVal lpString As String, ByVal cch As Integer) As Integer
    Public Declare Function GetWindowTextLength Lib "user32" Alias "GetWindowTextLengthA" (ByVal hwnd As Integer) As Integer
    Public Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer) As Integer
    Public Declare Function GetParent Lib "user32" Alias "GetParent" (ByVal hwnd As Integer) As Integer
    Public Declare Function EnumChildWindows Lib "user32" Alias "EnumChildWindows" (ByVal hWndParent As Integer, ByVal lpEnumFunc As Integer, ByVal lParam As Integer) As Integer
    Public Declare Function GetDlgItem Lib "user32" Alias "GetDlgItem" (ByVal hDlg As Integer, ByVal nIDDlgItem As Integer) As Integer
    Public Declare Function GetTopWindow Lib "user32" Alias "GetTopWindow" (ByVal hwnd As Integer) As Integer
    Public Declare Function GetClassName Lib "user32" Alias "GetClassNameA" (ByVal hwnd As Integer, ByVal lpClassName As String, ByVal nMaxCount As Long) As Long
    Public Declare Function IsWindowEnabled Lib "user32" Alias "IsWindowEnabled" (ByVal hwnd As IntPtr) As Long
    ''' <summary>
    ''' Passing vbNullString as the class name makes FindWindow match top-level windows by their
    ''' whole title alone, which is how SetFormFowerd finds an already running copy.
    ''' </summary>
    Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer

    'プロセス管理関連
    Public Declare Function EnumProcesses Lib "PSAPI.DLL" (ByRef lpidProcess As Integer, ByVal cb As Integer, ByRef cbNeeded As Integer) As Integer
    Public Declare Function EnumProcessModules Lib "psapi" (ByVal hProcess As Integer, ByRef hMod As Integer, ByVal sizehMod As Integer, ByRef dwlpdwPIDsize As Integer) As Integer
    Public Declare Function GetModuleBaseName Lib "psapi" Alias "GetModuleBaseNameA" (ByVal hProcess As Integer, ByVal hMod As Integer, ByVal szFileName As String, ByVal nSize As Integer) As Integer
    Public Declare Function GetModuleFileNameEx Lib "psapi" Alias "GetModuleFileNameExA" (ByVal hProcess As Integer, ByVal hMod As Integer, ByVal szFileName As String, ByVal nSize As Integer) As Integer
    Public Declare Function OpenProcess Lib "kernel32" Alias "OpenProcess" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As Integer
    Public Declare Function TerminateProcess Lib "kernel32" Alias "TerminateProcess" (ByVal hProcess As Integer, ByVal uExitCode As Integer) As Integer
    Public Declare Function CloseHandle Lib "kernel32" Alias "CloseHandle" (ByVal hObject As Integer) As Integer

    '親プロセスパスの取得
    Public Declare Function Process32First Lib "kernel32" (ByVal hSnapshot As Integer, ByRef ProcessEntry As PROCESSENTRY32) As Integer
    ''' <summary>
    ''' Process32First loads the first entry of a Toolhelp snapshot into the structure and
    ''' Process32Next each following one. Both return 0 when no entry is left, which ends the loop
    ''' in GetModuleNameFromWindowHandle.
    ''' </summary>
    Public Declare Function Process32Next Lib "kernel32" (ByVal hSnap As Integer, ByRef ProcessEntry As PROCESSENTRY32) As Integer
    Public Declare Function GetWindowThreadProcessId Lib "user32" Alias "GetWindowThreadProcessId" (ByVal hwnd As Integer, ByRef lpdwProcessId As Integer) As Integer
    Public Declare Function CreateToolhelp32Snapshot Lib "kernel32" (ByVal dwFlags As Integer, ByVal th32ProcessID As Integer) As Integer

    '*******************************************************************************
    'iniファイルI/O
    '*******************************************************************************
    Public Declare Function WritePrivateProfileSection Lib "kernel32" Alias "WritePrivateProfileSectionA" (ByVal lpAppName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' INI-file access used by GetStringFromIni, GetDwordFromIni, SetIniValue and DeleteIniSection.
    ''' The String arguments are converted to ANSI for the call, and read buffers must be pre-filled
    ''' to at least the size passed as nSize.
    ''' </summary>
    Public Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Public Declare Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
    Public Declare Function GetPrivateProfileSection Lib "kernel32" Alias "GetPrivateProfileSectionA" (ByVal lpAppName As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Public Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    '*******************************************************************************
    'ファイル管理
    '*******************************************************************************
    Public Declare Function GetFileAttributes Lib "kernel32" Alias "GetFileAttributesA" (ByVal lpFileName As String) As Integer
    Public Declare Function SetFileAttributes Lib "kernel32" Alias "SetFileAttributesA" (ByVal lpFileName As String, ByVal dwFileAttributes As Integer) As Integer

    '*******************************************************************************
    'WEBブラウザ起動
    '*******************************************************************************
    Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    '*******************************************************************************
    'その他
    '*******************************************************************************
    Public Declare Function GetTempPath Lib "kernel32" Alias "GetTempPathA" (ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer
    ''' <summary>
    ''' Blocks the calling thread, so on the UI thread nothing repaints during the wait;
    ''' WaitWithEvents splits long waits into short sleeps for that reason.
    ''' </summary>
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    '*******************************************************************************
    'VB6stkit関数定義
    '*******************************************************************************
    Public Declare Function fCreateShellLink Lib "vb6stkit.dll" (ByVal lpstrFolderName As String, ByVal lpstrLinkName As String, ByVal lpstrLinkPath As String, ByVal lpstrLinkArguments As String, ByVal fPrivate As Integer, ByVal sParent As String) As Integer

    '*******************************************************************************
    'ローカル変数定義
    '*******************************************************************************
    Public bBeepFlag As Boolean = True     'ビープ音使用

    '********************************************************************************
    '関数名: Test_Sub
    '機能：  テスト用
    '引数：  なし
    '戻り値：FALSE
    '********************************************************************************
    Public Function Test_Sub() As Boolean

        Return False

    End Function

    '********************************************************************************
    '関数名: SetWindowCenter
    '機能：  フォームを画面中心に配置する
    '引数：  FrmWnd      対象ウインドウインスタンス
    '戻り値：
    '********************************************************************************
    Public Sub SetWindowCenter(ByRef FrmWnd As Form)
        Dim rectWorkinArea As Rectangle

        ' The primary screen's working area excludes the taskbar and ignores which monitor the
        ' form is on, so the form always lands on the primary monitor. Example: a working area at
        ' 0,0 sized 1920x1040 and an 800x600 form give Left 960-400+0=560 and Top 520-300+0=220.
        ' The divisions produce Doubles that Option Strict Off rounds into the Integer properties.
        rectWorkinArea = Screen.PrimaryScreen.WorkingArea
        FrmWnd.Left = rectWorkinArea.Width / 2 - FrmWnd.Width / 2 + rectWorkinArea.Left
        FrmWnd.Top = rectWorkinArea.Height / 2 - FrmWnd.Height / 2 + rectWorkinArea.Top

    End Sub

    '********************************************************************************
    '関数名: SetWindowTopmost
    '機能：フォームを最前面に設定する
    '引数：frmTop       対象ウインドウインスタンス
    '       bIsTop      TRUE - 最前面固定  FALSE - 最前面固定解除(省略時 TRUE)
    'NOTE：メッセージボックスは最前面に設定できない
    '********************************************************************************
    Public Sub SetWindowTopmost(ByRef frmTop As Form, Optional ByRef bIsTop As Boolean = True)

        ' Both branches make the same call except for the insert-after handle. HWND_NOTOPMOST puts
        ' the form back behind all topmost windows but still above ordinary ones.
        If bIsTop Then Call SetWindowPos(frmTop.Handle.ToInt32, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE Or SWP_NOOWNERZORDER) Else Call SetWindowPos(frmTop.Handle.ToInt32, HWND_NOTOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE Or SWP_NOOWNERZORDER)

    End Sub

    '********************************************************************************
    '関数名：SetFormFowerd
    '機能：          起動中の同一プログラムが存在する場合、最前面にする
    '引数：           WndName                  ウインドウ名
    '戻り値：        TRUE - 前面化  FALSE - 前面化失敗
    '********************************************************************************
    Public Function SetFormFowerd(ByRef WndName As String) As Boolean
        Dim bRet As Boolean = False     '戻り値
        Dim iHwnd As IntPtr             '操作対象ウィンドウハンドル
        Dim sNull As String             'NULL

        ' Refreshed here so the correct title is searched for even when this runs before the
        ' startup initialization has set the flag.
        bDebugFlag = PublicModule.CompiledCheck()           'デバッグ環境の場合Trueが入る

        If bDebugFlag Then
            sNull = vbNullString
            ' Searches for WndName with PUBLIC_DEBUG_WND_TITLE appended. FindWindow compares whole
            ' titles, so the search succeeds only if the running window built its title the same
            ' way.
            iHwnd = FindWindow(sNull, WndName & PUBLIC_DEBUG_WND_TITLE)        'タイトルに"-> Debugモード！"文字列を追加したものでウインドウを検索
        Else
            sNull = vbNullString
            iHwnd = FindWindow(sNull, WndName)
        End If

        ' FindWindow returns zero when no top-level window has that title; nothing else happens
        ' then, and False is returned.
        If iHwnd <> 0 Then
            If bBeepFlag Then Beep()                    '２重起動時のBeep
            ' A minimized window is restored first. IsIconic returns a nonzero Integer, which
            ' Option Strict Off turns into True.
            If IsIconic(iHwnd) Then                     'アイコン化されていればアイコンを元に戻す
                Call OpenIcon(iHwnd)
                bRet = True
            End If
            ' bRet ends True when either the restore or the bring-to-front step ran. A window that
            ' is found but is neither minimized nor reported visible is left alone, and the
            ' function returns False.
            If IsWindowVisible(iHwnd) = 1 Then
                Call SetForegroundWindow(iHwnd)       '指定されたウインドウを最前面に
                bRet = True
            End If
        End If

        Return bRet
    End Function

    '********************************************************************************
    '関数名: GetObjectInfoUnderMouse
    '機能：  マウスポインタ位置にあるコントロールのウインドウハンドルとコントロールＩＤ及びラベルを返す
    '引数:
    '戻り値:
    'NOTE：  当関数はマウスがアプリ上でない場合は正しい値が返ってこない
    ' xhControlHandle         戻り値 コントロールのハンドル
    ' xControlID                      戻り値   コントロールのＩＤ取得用
    ' xControlLabel                   戻り値   コントロールのラベル取得用
    ' xParentName                     戻り値   コントロールの所属する親フォームのキャプション
    ' xClassName                      戻り値   クラス名
    '********************************************************************************
    Public Function GetObjectInfoUnderMouse(ByRef xhAppForm As IntPtr, ByRef xhParentForm As IntPtr, ByRef xAppFormName As String, ByRef xhControlHandle As IntPtr, ByRef xControlID As Integer, ByRef xControlLabel As String, ByRef xParentName As String, ByRef xPgmName As String, ByRef xClassName As String, ByRef dPoint_x As Integer, ByRef dPoint_y As Integer) As IntPtr
        ' All results come back through the ByRef arguments; the return value is always IntPtr.Zero.
        Dim ReturnName As String                                        '取り出した各種名称文字列用
        Dim dpoint As Point                                                 'マウスカーソル位置
        Dim ClassName As String                                            'クラス名
        ' hList(0) is the window under the cursor, and hList(1) to hList(20) are its ancestors as
        ' GetParent returns them. rc keeps each window's screen rectangle at the same index, so
        ' the two arrays are always read together by index.
        Dim hList(20) As IntPtr                                            'ウインドウハンドル格納用
        Dim dCnt As Integer                                                  'ループカウンタ
        ' Set by the parent walk to the index of the topmost ancestor. idForm on the next line
        ' stays 0, the control itself, when no ancestor with a title is found.
        Dim idParent As Integer = -1                                    '親ハンドル番号
        Dim idForm As Integer = 0                                       'フォームの番号
        Dim rc(20) As RECT                                                'ウインドウ原点格納用

        '*** マウス位置のコントロールのウインドウハンドルとＩＤとラベルを確定する
        dpoint = Control.MousePosition                                'マウス位置座標取得
        ' MousePosition is in screen coordinates, which is what WindowFromPoint expects; the
        ' handle found may belong to any program, not only this one.
        xhControlHandle = WindowFromPoint(dpoint.X, dpoint.Y)    'マウス位置にあるコントロールのウィンドウハンドルを取得
        hList(0) = xhControlHandle
        ' Buffer of 512 null characters. GetWindowText writes the text into its start and
        ' GetVBString cuts at the first remaining null, so the label comes out without padding;
        ' the same reset is repeated before each later text read.
        ReturnName = New String(Chr(0), 512)
        Call GetWindowText(hList(0), ReturnName, 512)
        xControlLabel = GetVBString(ReturnName)                  'コントロールラベルの取得
        ' GWL_ID returns the control ID that the parent uses to address this child window.
        xControlID = GetWindowLong(hList(0), GWL_ID)                'コントロールＩＤの取得
        Call GetWindowRect(hList(0), rc(0))

        '親ウインドウを順にたどる
        For dCnt = 1 To 20
            ' Climbs at most 20 levels. Example: a button on a panel on a form gives hList =
            ' button, panel, form, 0, so idParent becomes 2, the form.
            hList(dCnt) = GetParent(hList(dCnt - 1))        '取得したハンドルの親ハンドルを取得する
            Call GetWindowRect(hList(dCnt), rc(dCnt))            '座標を取得
            If hList(dCnt) = 0 Then                        '親ハンドルが０ならば直前が最上位ウィンドウハンドルとなる
                idParent = dCnt - 1
                Exit For
            End If
        Next dCnt

        'タイトルバーにキャプションを持つウィンドウを探す
        For dCnt = 1 To 20
            ' This pass starts at index 1, so the control's own text never counts, and the first
            ' ancestor with non-empty window text becomes idForm. ClassName is reused here only to
            ' hold that text.
            ReturnName = New String(Chr(0), 512)                                '処理する前に初期化
            Call GetWindowText(hList(dCnt), ReturnName, 512)                     'ウインドウタイトル取得
            ClassName = GetVBString(ReturnName)
            If ClassName <> "" Then
                idForm = dCnt
                Exit For
            End If
        Next dCnt

        ' Cursor offset from the top-left corner of that titled ancestor. Example: the cursor at
        ' screen (500,300) over a window whose rectangle starts at (400,250) gives (100,50).
        dPoint_x = dpoint.X - rc(idForm).dLeft
        dPoint_y = dpoint.Y - rc(idForm).dTop

        '*** フォーム名の取得
        xhAppForm = hList(idParent)
        ' xhAppForm is the topmost ancestor and xhParentForm the nearest titled one. They are the
        ' same window when the control sits directly on a titled form.
        ReturnName = New String(Chr(0), 512)                                '処理する前に初期化
        Call GetWindowText(xhAppForm, ReturnName, 512)                           'ウインドウタイトル取得
        xAppFormName = GetVBString(ReturnName)

        '*** 親ｺﾝﾄﾛｰﾙの名称
        xhParentForm = hList(idForm)
        ReturnName = New String(Chr(0), 512)                                '処理する前に初期化
        Call GetWindowText(xhParentForm, ReturnName, 512)                    'ウインドウタイトル取得
        xParentName = GetVBString(ReturnName)

        '*** ファイル名を取得する
        xPgmName = New String(Chr(0), 260)                             '処理する前に初期化
        ' GetFileNameFromHwnd receives the top-level window's handle and a 260-character
        ' null-filled buffer, which is then trimmed at the first null.
        Call GetFileNameFromHwnd(hList(idParent), xPgmName, 260)        '実行ファイルパスを取得する
        xPgmName = GetVBString(xPgmName)

        'クラス名の取得
        ClassName = New String(Chr(0), 128)                                 '処理する前に初期化
        ' The class name is taken from the control under the cursor, index 0, not from any
        ' ancestor.
        Call GetClassName(hList(0), ClassName, 128)
        xClassName = GetVBString(ClassName)

        Return IntPtr.Zero
    End Function

    '********************************************************************************
    '関数名: IsControlActive
    '機能：  コントロールがアクティブか否かを返す
    '引数：  Byval  xhWnd　　ハンドル
    '戻り値：  TRUE    FALSE
    '********************************************************************************
    Public Function IsControlActive(ByVal xhWnd As IntPtr) As Boolean
        Dim nTemp As Long            '処理途中結果

        ' IsWindowEnabled returns zero for a disabled window, and any nonzero value counts as
        ' enabled.
        nTemp = IsWindowEnabled(xhWnd)
        If nTemp = 0 Then
            Return False        '変更禁止
        Else
            Return True        '変更可能
        End If

    End Function

    '********************************************************************************
    '関数名: LenB
    '機能：  Shift_JISでのバイト数を返す
    '********************************************************************************
    Private Function LenB(ByVal xStr As String) As Integer
        ' Code page 932 encodes ASCII in one byte and most Japanese characters in two, so "Aあ"
        ' counts 3 bytes.
        Return System.Text.Encoding.GetEncoding(932).GetByteCount(xStr)
    End Function

    '********************************************************************************
    '関数名: GetVBString
    '機能：  null_terminatedに格納された文字列をVBの文字列に変換して返す
    '********************************************************************************
    Public Function GetVBString(ByVal null_terminated As String) As String
        Dim Pos As Integer    'ヌル文字の位置

        ' InStr is 1-based and returns 0 when there is no null character. Example: "abc" followed
        ' by nulls gives Pos 4 and Left(..., 3) = "abc", and a leading null gives "". A string
        ' without any null, or an empty one, comes back unchanged.
        Pos = InStr(null_terminated, vbNullChar)
        If null_terminated = "" Or Pos = 0 Then
            GetVBString = null_terminated
        Else
            GetVBString = Left(null_terminated, Pos - 1)
        End If

    End Function

    '********************************************************************************
    '関数名: GetVBReturnCode
    '機能: 渡された文字列中のcrマークの位置で区切り、crマークを付加した文字列を返す
    '********************************************************************************
    Public Function GetVBReturnCode(ByVal Str1 As String) As String
        Dim Ptr As Integer        '文字列中の制御コード検出用 検出ポインタ
        Dim Err As Boolean        '終了フラグ
        Dim ReturnStr As String        '文字列復帰用

        ' Ptr scans Str1, which is shortened after every piece. Err becomes True on the pass that
        ' finds no more CR, and that pass is the last.
        Ptr = 1
        Err = False
        ReturnStr = ""

        Do While Err = False
            Ptr = InStr(Ptr, Str1, vbCr)
            If Ptr = 0 Then
                Err = True
                ' With no CR left, Ptr becomes the remaining length so the whole tail is copied.
                Ptr = Len(Str1)        '最後のcrマーク以降の文字列もすべて付加する
            End If
            ' Each piece is copied up to and including its CR, and another vbCr is added. Example:
            ' "ab"+CR+"cd" gives "ab"+CR+CR on the first pass and "cd"+CR on the second. An empty
            ' input returns a single CR.
            ReturnStr = ReturnStr & Left(Str1, Ptr) & vbCr
            Ptr = Ptr + 1
            ' Mid drops the part already copied, and Ptr returns to 1 to search the shorter
            ' remainder.
            Str1 = Mid(Str1, Ptr)
            Ptr = 1                    '切り詰めた文字列の先頭から次を探す
        Loop

        GetVBReturnCode = ReturnStr
    End Function

    '********************************************************************************
    '関数名: GetRandumString
    '機能：  シードを渡すことによって文字列を乱数で埋め、それを返す
    '********************************************************************************
    Public Function GetRandumString(ByRef Seed As Short, ByRef StrLength As Short) As String
        Dim ReturnStr As String        '処理用
        Dim TmpCode As Short        '乱数で取り出した一時コード格納用
        Dim i As Short

        ReturnStr = ""
        ' Reseeds the VB random generator from Seed before any character is drawn.
        Call Randomize(Seed)
        For i = 1 To StrLength
            ' Rnd returns a value in [0,1), so Rnd*62+65 lies in [65,127), and Int gives character
            ' codes 65 through 126. A StrLength of 0 or less returns an empty string.
            TmpCode = Int(Rnd() * 62 + 65)
            ReturnStr = ReturnStr & Chr(TmpCode)
        Next i
        GetRandumString = ReturnStr
    End Function

    '********************************************************************************
    '関数名: ConfirmExecution
    '機能：  実行の確認を促す
    '引数：  Byval xMsg As String                    表示メッセージ文字列
    '        Optional xDefault As Short = 1            デフォルトボタン 1-OK / その他-キャンセル
    '戻り値：  TRUE - OK選択　　False - キャンセル選択
    '********************************************************************************
    Public Function ConfirmExecution(ByVal xMsg As String, Optional ByRef xDefault As Short = 1) As Boolean
        Dim iRet As MsgBoxResult, iDefaultValue As Integer

        ' Only 1 makes the first button the default. Any other value, including 0, makes the
        ' second button the default.
        If xDefault = 1 Then
            iDefaultValue = MsgBoxStyle.DefaultButton1
        Else
            iDefaultValue = MsgBoxStyle.DefaultButton2
        End If

        ' OK and Cancel with no icon; InquireUser shows the same buttons with the question icon.
        iRet = MsgBox(xMsg, MsgBoxStyle.OkCancel Or iDefaultValue, "質問")

        ' Closing the box with Esc or the close button returns Cancel, which reads as False.
        If iRet = MsgBoxResult.Ok Then Return True Else Return False

    End Function

    '********************************************************************************
    '関数名: QuestionUser
    '機能：  問い合わせ表示によるYes/No選択
    '引数：  Byval xMsg As String                    表示メッセージ文字列
    '        Optional xDefault As Short = 1            デフォルトボタン 1-Yes / その他-No
    '戻り値：  TRUE - Yes選択　　False - No選択
    '********************************************************************************
    Public Function QuestionUser(ByVal xMsg As String, Optional ByRef xDefault As Short = 1) As Boolean
        Dim iRet As MsgBoxResult, iDefaultValue As Integer

        If xDefault = 1 Then
            iDefaultValue = MsgBoxStyle.DefaultButton1
        Else
            iDefaultValue = MsgBoxStyle.DefaultButton2
        End If

        ' A Yes/No box has no Cancel button, so the user must pick one of the two; Esc does not
        ' close it.
        iRet = MsgBox(xMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or iDefaultValue, "質問")

        If iRet = MsgBoxResult.Yes Then Return True Else Return False

    End Function

    '********************************************************************************
    '関数名: InquireUser
    '機能：  問い合わせ表示によるOK/キャンセル選択
    '引数：  Byval xMsg As String                    表示メッセージ文字列
    '        Optional xDefault As Short = 1            デフォルトボタン 1-OK / その他-キャンセル
    '戻り値：  TRUE - OK選択　　False - キャンセル選択
    '********************************************************************************
    Public Function InquireUser(ByVal xMsg As String, Optional ByRef xDefault As Short = 1) As Boolean
        Dim iRet As MsgBoxResult, iDefaultValue As Integer

        If xDefault = 1 Then
            iDefaultValue = MsgBoxStyle.DefaultButton1
        Else
            iDefaultValue = MsgBoxStyle.DefaultButton2
        End If

        ' Same buttons and default rule as ConfirmExecution, plus the question icon.
        iRet = MsgBox(xMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or iDefaultValue, "質問")

        If iRet = MsgBoxResult.Ok Then Return True Else Return False

    End Function

    '********************************************************************************
    '関数名: InquireUser3
    '機能：  問い合わせ表示によるYes/No/Cancel選択
    '引数：  Byval xMsg As String                    表示メッセージ文字列
    '        Optional xDefault As Short = 3          デフォルトボタン 1-Yes 2-No その他-Cancel
    '戻り値：  Result値
    '********************************************************************************
    Public Function InquireUser3(ByVal xMsg As String, Optional ByRef xDefault As Short = 3) As Integer
        Dim iRet As MsgBoxResult, iDefaultValue As Integer

        ' Values 1 and 2 make Yes or No the default. Anything else, including the default 3, makes
        ' Cancel the default.
        If xDefault = 1 Then
            iDefaultValue = MsgBoxStyle.DefaultButton1
        ElseIf xDefault = 2 Then
            iDefaultValue = MsgBoxStyle.DefaultButton2
        Else
            iDefaultValue = MsgBoxStyle.DefaultButton3
        End If

        iRet = MsgBox(xMsg, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question Or iDefaultValue, "質問")
        ' Returns the raw MsgBoxResult as an Integer, so callers compare it with MsgBoxResult.Yes,
        ' No or Cancel; Esc gives Cancel.
        Return iRet

    End Function

    '********************************************************************************
    '関数名: MsgInformation
    '機能：  情報報告（OK）
    '戻り値：なし
    '********************************************************************************
    Public Sub MsgInformation(ByVal xMsg As String)
        ' No beep here, unlike the warning and error dialogs below.
        Call MsgBox(xMsg, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "情報")
    End Sub

    '********************************************************************************
    '関数名: MsgExclamation
    '機能：  注意喚起（ビープ音アリ）
    '引数：  Byval xMsg As String                    表示メッセージ文字列
    '戻り値：  なし
    '********************************************************************************
    Public Sub MsgExclamation(ByVal xMsg As String)
        ' The beep comes before the dialog and only while bBeepFlag is True.
        If bBeepFlag Then Beep()
        Call MsgBox(xMsg, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "注意")
        Exit Sub

    End Sub

    '********************************************************************************
    '関数名: MsgCritical
    '機能：  致命的問題の警告（ビープ音アリ）
    '引数：  Byval xMsg As String                    表示メッセージ文字列
    '戻り値：  なし
    '********************************************************************************
    Public Sub MsgCritical(ByVal xMsg As String)
        If bBeepFlag Then Beep()
        Call MsgBox(xMsg, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "警告")
    End Sub

    '********************************************************************************
    '関数名: ReportError
    '機能：  処理不能エラーを通知する（ビープ音アリ）
    '引数：  Byval xMsg As String                          表示メッセージ文字列
    '戻り値：  なし
    '********************************************************************************
    Public Sub ReportError(ByVal xMsg As String)
        If bBeepFlag Then Beep()
        ' Same icon and buttons as MsgCritical; only the title differs.
        Call MsgBox(xMsg, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "エラー")

    End Sub

    '********************************************************************************
    '関数名: ReportMSError
    '機能：  ランタイムエラー報告
    '引数：  xMsg       エラーメッセージ
    '        Byval ErrType      エラーコード
    '戻り値：  なし
    '********************************************************************************
    Public Sub ReportMSError(ByVal xMsg As String, ByVal ErrType As Integer)
        If bBeepFlag Then Beep()
        ' Str gives non-negative numbers a leading space, which LTrim removes. Example: "Save
        ' failed" with 53 shows "Save failed (53)".
        Call MsgBox(xMsg & " (" & LTrim(Str(ErrType)) & ")", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "エラー")
        Exit Sub

    End Sub

    '********************************************************************************
    '関数名: WaitWithEvents
    '機能：  メッセージを処理しながら指定時間待機する
    '引数：  Time      待ち時間（ミリ秒）
    '戻り値：
    '********************************************************************************
    Public Sub WaitWithEvents(ByRef Time As Integer)
        Dim i As Short                          '処理ループ数　計数用

        ' The remainder is slept first, then whole 100 ms slices, each followed by DoEvents, so
        ' the UI never stalls for more than about 100 ms. Example: 250 sleeps 50 ms, pumps
        ' messages, then sleeps 100 ms twice, 250 ms in all.
        Call Sleep(Time Mod 100)           '端数処理
        System.Windows.Forms.Application.DoEvents()
        ' The counter is Short, so Time must stay below 3,276,800 ms, where Int(Time / 100) would
        ' exceed 32767. DoEvents can run other event handlers, including ones that act on the
        ' caller's state, during the wait.
        For i = 1 To Int(Time / 100)
            Call Sleep(100)         '0.1秒づつ停止　
            System.Windows.Forms.Application.DoEvents()        'メッセージ処理関数
        Next i

    End Sub

    '********************************************************************************
    '関数名: ModifyNumber
    '機能：  任意の文字列数値をk/M/T単位に省略する
    '備考：  10240以上の場合1024で割って単位を上げる
    '********************************************************************************
    Public Function ModifyNumber(ByRef Str1 As String, ByRef StrTani As String) As String
        Dim Str2 As String        '戻り値用
        Dim dByte As Integer        '変換データ処理用

        Str2 = " " & StrTani
        ' Val reads the leading number and gives 0 for non-numeric text; the Integer assignment
        ' drops any fraction.
        dByte = Val(Str1)
        ' Each of up to three steps divides by 1024 only while the value is still 10240 or more,
        ' so the shown number is at least 10 in the chosen unit. Example: "5000000" with "B" gives
        ' 4882 after one step, which is below 10240, so the result is " 4882 kB", with Str adding
        ' the leading space.
        If dByte >= 10240 Then
            dByte = Int(dByte / 1024)
            Str2 = " k" & StrTani
        End If

        If dByte >= 10240 Then
            dByte = Int(dByte / 1024)
            Str2 = " M" & StrTani
        End If

        ' The third step labels the value with T, directly after M.
        If dByte >= 10240 Then
            dByte = Int(dByte / 1024)
            Str2 = " T" & StrTani
        End If

        ModifyNumber = Str(dByte) & Str2

    End Function

    '********************************************************************************
    '関数名:  CheckFlag
    '機能：  フラグの状態をチェックする
    '引数:  dwFlags                        フラグ値
    '       dwBit                         判定に使用するビット
    '戻り値: TRUE          セット
    '        FALSE         クリア
    '********************************************************************************
    Public Function CheckFlag(ByRef dwFlags As Integer, ByRef dwBit As Integer) As Boolean

        ' True only when every bit in dwBit is also set in dwFlags. Example: flags &H6 with bit
        ' &H2 gives True, but bit &H3 gives False because &H6 And &H3 is &H2. A dwBit of 0 is
        ' always True.
        If (dwFlags And dwBit) = dwBit Then CheckFlag = True Else CheckFlag = False

    End Function

    '********************************************************************************
    '関数名:  GetCommandLineString
    '機能：  コマンドラインを解析する
    '引数:  xOptStr                引数文字列
    '       xNextStr              要素文字列
    '戻り値: 引数発見　：　TRUE  else - FALSE
    'NOTE: "（スペースを含む文字列をひとかたまりとして認識するための区切り文字）は削除される
    '********************************************************************************
    Public Function GetCommandLineString(ByRef xOptStr As String, ByRef xNextStr As String) As Boolean
        Dim StrTmp As String  '
        Dim TmpPos As Integer
        Dim bRet As Boolean = False
        xNextStr = ""
        Dim i As Short
        Dim TmpQpos As Short                                        '引数に含まれる""の位置
        Dim ChkStr As String

        ' Command() returns the arguments without the program name. The added space lets an option
        ' at the very start match the same " -x" pattern as later ones, and anything shorter than
        ' three characters cannot hold such a pattern.
        StrTmp = " " & Command()                                '先頭にスペースを追加
        If Len(StrTmp) < 3 Then                                    '空文字列は引数なし
            Exit Function
        End If

        '*** 引数（option)の先頭位置を探し出す
        For i = 3 To Len(StrTmp)
            ChkStr = Mid(StrTmp, i - 2, 3)
            If (ChkStr = (" " & "-" & xOptStr)) Or (ChkStr = (" " & "/" & xOptStr)) Then                           '-xxx / /xxxのパターンを探す
                bRet = True                                              '引数あり
                TmpPos = i
                Exit For
            Else
                ' Quoted runs are skipped by moving i to the closing quote, so a "-x" inside a
                ' quoted argument is not taken as an option. An unclosed quote ends the search
                ' with no match.
                If Mid(StrTmp, i, 1) = """" Then                       'ダブルコーテーションであればひとかたまりの文字列を飛ばす
                    TmpQpos = InStr(i + 1, StrTmp, """")
                    If TmpQpos > 0 Then                                    '次の"まで移動する
                        i = TmpQpos
                    Else                                                            'ダブルコーテーション閉じがない場合
                        Exit For
                    End If
                End If
            End If
        Next i

        '*** 引数が存在した場合、次の要素があるか調べる
        If bRet = True Then
            ' TmpPos pointed at the option letter; adding its length moves to the text that
            ' follows it.
            TmpPos = TmpPos + Len(xOptStr)                  'Option部分の後ろから次の要素があるか調べる
            If TmpPos <= Len(StrTmp) Then
                StrTmp = Mid(StrTmp, TmpPos)
                StrTmp = Trim(StrTmp)

                ' An option at the very end of the command line is found but has no value, so True
                ' is returned with xNextStr empty.
                If StrTmp = "" Then Return bRet                '空文字列の場合は要素なし

                '*** 文字列が"で囲まれている場合、スペースが引数区切りでないので"で最初に捜す必要がある
                If Left(StrTmp, 1) = """" Then
                    ' Example: for -f "my file.txt" -v, the trimmed rest after -f starts with the
                    ' quoted name, whose closing quote is at position 13. Left keeps the quoted
                    ' part, and the quotes are then stripped, giving my file.txt. An unclosed
                    ' quote takes everything up to the end.
                    TmpPos = InStr(2, StrTmp, """")
                    If TmpPos = 0 Then
                        xNextStr = StrTmp                 '次の"が見つからない場合最後までの文字列
                    Else
                        xNextStr = Left(StrTmp, TmpPos)
                    End If
                    xNextStr = Trim(Mid(xNextStr, 2))
                    If Right(xNextStr, 1) = """" Then xNextStr = Left(xNextStr, Len(xNextStr) - 1)      '後ろについている場合は削除
                ElseIf (Left(StrTmp, 1) = "/" Or Left(StrTmp, 1) = "-") Then
                    ' The next token is another option, so this option has no value, though True
                    ' is still returned.
                    xNextStr = ""
                Else
                    ' An unquoted value ends at the first space. Example: -o out.txt -v gives
                    ' out.txt.
                    TmpPos = InStr(1, StrTmp, " ")          '要素の後の１件目のスペースを見つける
                    If TmpPos = 0 Then
                        xNextStr = StrTmp     'スペースが含まれない場合最後までの文字列
                    Else
                        xNextStr = Left(StrTmp, TmpPos)
                    End If
                    xNextStr = Trim(xNextStr)
                End If
            End If
        End If

        Return bRet
    End Function

    '********************************************************************************
    '関数名:  CompiledCheck()
    '機能：  Debug環境かRelease環境かを返す
    '戻り値:  Debug環境のときTRUE  else -  Release環境のときFALSE
    '********************************************************************************
    Public Function CompiledCheck() As Boolean

#If DEBUG Then
        ' Chosen at compile time by the DEBUG constant, so the result never changes while the
        ' program runs.
        Return True                  'Debug環境
#Else
        Return False                 'ランタイム環境
#End If

    End Function

    '********************************************************************************
    '関数名: DevideFullPath
    '機能：  フルパスファイル名をパス、ファイルそれぞれに分離する
    '引数：  pszFullPath フルパス
    '       pszDir ディレクトリ名
    '       pszFile ファイル名
    '戻り値：  pszFile ファイル名
    '********************************************************************************
    Public Function DevideFullPath(ByRef pszFullPath As String, Optional ByRef pszDir As String = "", Optional ByRef pszFile As String = "") As String
        Dim pFirstPos As Integer                '末尾レベル開始位置
        Dim pFirstSavePos As Integer        '処理位置ポインタ

        ' An empty path returns "" and leaves pszDir and pszFile as the caller passed them.
        If pszFullPath = "" Then Return ""        '指定文字列が空文字列の場合　即座にリターン

        pFirstPos = 1                                '仮に末尾レベル開始位置を先頭に設定する
        Do
            pFirstSavePos = pFirstPos                '現在位置を保存しておく
            ' Searches for "\" in all but the last character, so a trailing backslash is not
            ' treated as a separator, and the loop keeps the position of the last one found.
            ' Example: "C:\dir\a.txt" finds 3, then 7, then nothing, giving pszDir "C:\dir\" and
            ' pszFile "a.txt"; "C:\dir\" gives "C:\" and "dir\".
            pFirstPos = InStr((pFirstPos + 1), Left(pszFullPath, (Len(pszFullPath) - 1)), "\")   '次の"\"位置を探索（最終の1つ手前まで）
            If pFirstPos = 0 Then                        '未検出場合　前回の位置が末尾の開始位置
                ' Position 1 stands for "none found", so without any backslash pszDir is "" and
                ' the whole string is the file name. A path starting with a single "\" keeps that
                ' "\" as its folder.
                If pFirstSavePos = 1 And Left(pszFullPath, 1) <> "\" Then pFirstSavePos = 0 '"\"がない場合は全体がファイル名
                pszDir = Left(pszFullPath, pFirstSavePos)        '前回の位置までがフォルダパス
                pszFile = Right(pszFullPath, Len(pszFullPath) - pFirstSavePos)       '以降が末尾
                Exit Do
            End If
        Loop

        Return pszFile
    End Function

    '********************************************************************************
    '関数名:  DevideFileExt
    '機能：  フルパスファイル名を最後の"."でファイルと拡張子に分離する
    '引数:  pszFullPath                        フルパス
    '        pszFile                               ファイル名
    '        pszExt                                拡張子
    '戻り値: pszFile
    '********************************************************************************
    Public Function DevideFileExt(ByRef pszFullPath As String, ByRef pszFile As String, ByRef pszExt As String) As String
        Dim pFirstPos As Integer        '末尾レベル開始位置
        Dim pFirstSavePos As Integer        '処理位置ポインタ

        pFirstPos = 1                '仮に末尾レベル開始位置を先頭に設定する
        Do
            pFirstSavePos = pFirstPos       '現在位置を保存しておく
            ' The same scan as DevideFullPath, but for "." and over the whole string regardless of
            ' folders, so the last dot anywhere decides the split. Example: "name.tar.gz" finds 5,
            ' then 9, giving "name.tar" and "gz". An empty path makes Left receive a length of -1,
            ' which raises an error.
            pFirstPos = InStr((pFirstPos + 1), Left(pszFullPath, (Len(pszFullPath) - 1)), ".")   '次の"."位置を探索（最終の1つ手前まで）
            If pFirstPos = 0 Then        '未検出場合　前回の位置が末尾の開始位置
                ' With no dot, the split point moves past the end, so pszFile is the whole string
                ' and pszExt is "". A name whose only dot is its first character, such as
                ' ".bashrc", gives an empty file part and "bashrc" as the extension.
                If pFirstSavePos = 1 And Left(pszFullPath, 1) <> "." Then pFirstSavePos = Len(pszFullPath) + 1 '"."がない場合は全体がファイル名
                pszFile = Left(pszFullPath, (pFirstSavePos - 1))        '前回の位置の手前までがファイル名
                ' Everything after the dot, without the dot itself.
                pszExt = Mid(pszFullPath, pFirstSavePos + 1)        '以降が拡張子
                Exit Do
            End If
        Loop

        Return pszFile
    End Function

    '********************************************************************************
    '関数名:  ChangeFileExt
    '機能：  フルパスファイル名の拡張子を変更する
    '引数:  pszFullPath フルパス
    '        pszExt 変更後拡張子
    '戻り値: 変更後フルパスファイル名
    '********************************************************************************
    Public Function ChangeFileExt(ByRef pszFullPath As String, ByRef pszExt As String) As String
        Dim pFirstPos As Integer        '末尾レベル開始位置
        Dim pFirstSavePos As Integer        '処理位置ポインタ

        pFirstPos = 1                '仮に末尾レベル開始位置を先頭に設定する
        Do
            pFirstSavePos = pFirstPos        '現在位置を保存しておく
            pFirstPos = InStr((pFirstPos + 1), Left(pszFullPath, (Len(pszFullPath) - 1)), ".")   '次の"."位置を探索（最終の1つ手前まで）
            If pFirstPos = 0 Then        '未検出場合　前回の位置が末尾の開始位置
                ' Keeps everything up to and including the last dot, and pszExt is appended after
                ' the loop, so pszExt is passed without a dot. Example: "a.txt" with "csv" gives
                ' "a.csv", while "readme" becomes "readme." through the next line and then
                ' "readme.csv".
                ChangeFileExt = Left(pszFullPath, pFirstSavePos)        '前回の位置（"."）まで
                If pFirstSavePos = 1 And Left(pszFullPath, 1) <> "." Then ChangeFileExt = pszFullPath & "." '"."がない場合は末尾に付ける
                Exit Do

            End If

        Loop
        ChangeFileExt = ChangeFileExt & pszExt

    End Function

    '********************************************************************************
    '関数名:  ChangeFileInsertDate
    '機能：  ファイル名にその日の日付を挿入する
    '引数: pszFullPath フルパス
    '戻り値: 変更後フルパスファイル名
    '********************************************************************************
    Public Function ChangeFileInsertDate(ByRef pszFullPath As String) As String
        Dim sFile As String = ""        'ファイル名
        Dim sExt As String = ""             '拡張子

        DevideFileExt(pszFullPath, sFile, sExt)
        ' Mid(..., 3) drops the century, leaving yymmdd, and the time follows with no separator.
        ' Example: "C:\log.txt" becomes "C:\log" + yymmdd + hhmmss + ".txt"; a name without an
        ' extension ends in a bare ".".
        ChangeFileInsertDate = sFile & Mid(GetDateYYYYMMDD(), 3) & GetTimeHHMISS() & "." & sExt

    End Function

    '********************************************************************************
    '関数名:  ChangeFileInsertDateID
    '機能：  ファイル名にその日の日付と連番を挿入する。
    '        同一ファイルが存在する場合は連番を進める
    '引数:  pszFullPath                     フルパス
    ' Optional xSeparetor                ID開始文字
    '戻り値: 変更後フルパスファイル名
    '********************************************************************************
    Public Function ChangeFileInsertDateID(ByRef pszFullPath As String, Optional ByRef xSeparetor As String = "_") As String
        Dim sFile As String = ""        'ファイル名
        Dim sExt As String = ""             '拡張子
        Dim sRet As String               '戻り値
        Dim shCnt As Short                'カウンタ

        DevideFileExt(pszFullPath, sFile, sExt)
        shCnt = 0
        ' The counter starts at 0 and rises until Dir finds no file of that name, so the first
        ' free name is returned; no file is created here.
        Do                                                                '同一ファイルが存在する間
            ' The timestamp is rebuilt on every pass, so if the clock moves into the next second
            ' between passes the date-time part changes along with the counter.
            sRet = sFile & Mid(GetDateYYYYMMDD(), 3) & GetTimeHHMISS() & xSeparetor & STrim(shCnt) & "." & sExt       '3カラム目以降をとることでyymmdd形式にする
            shCnt = shCnt + 1
        Loop While Len(Dir(sRet, FileAttribute.Normal)) > 0             'Dir関数でファイル存在チェック

        Return sRet

    End Function

    '********************************************************************************
    '関数名:  ChangeFileInsertID
    '機能：  ファイル名に連番を挿入する。
    '引数:  pszFullPath                     フルパス
    ' Optional xSeparetor                ID開始文字
    '戻り値: シリアル番号付き変更後フルパスファイル名
    '********************************************************************************
    Public Function ChangeFileInsertID(ByRef pszFullPath As String, Optional ByRef xSeparetor As String = "_") As String
        Dim sFile As String = ""        'ファイル名
        Dim sExt As String = ""             '拡張子
        Dim sRet As String               '戻り値
        Dim shCnt As Short                'カウンタ

        DevideFileExt(pszFullPath, sFile, sExt)
        shCnt = 0
        Do                                                                      '同一ファイルが存在する間
            ' Example: "data.csv" gives "data_0.csv", or "data_1.csv" if that file exists, and so
            ' on.
            sRet = sFile & xSeparetor & STrim(shCnt) & "." & sExt
            shCnt = shCnt + 1
        Loop While Len(Dir(sRet, FileAttribute.Normal)) > 0             'Dir関数でファイル存在チェック

        Return sRet

    End Function

    '********************************************************************************
    '関数名:  ChangeFileInsertIDManual
    '機能：  ファイル名に指定数値を挿入する
    '引数:  pszFullPath                     フルパス
    ' xID                ID番号
    ' Optional xSeparetor                ID開始文字列
    '戻り値: 変更後フルパスファイル名
    '********************************************************************************
    Public Function ChangeFileInsertIDManual(ByRef pszFullPath As String, ByRef xID As Short, Optional ByRef xSeparetor As String = "_") As String
        Dim sFile As String = ""        'ファイル名
        Dim sExt As String = ""             '拡張子

        Call DevideFileExt(pszFullPath, sFile, sExt)
        ' No existence check here. Example: "data.csv" with xID 7 and the default separator gives
        ' "data_7.csv".
        Return sFile & xSeparetor & STrim(xID) & "." & sExt

    End Function

    '********************************************************************************
    '関数名: CutEnMark
    '機能：  末尾の\記号を除去する
    '引数：  pszPath      処理対象文字列
    '戻り値：処理後文字列
    '********************************************************************************
    Public Function CutEnMark(ByRef pszPath As Object) As String
        ' pszPath is an Object and is converted to String by late binding under Option Strict Off.
        Dim sRet As String = pszPath            '戻り値

        If pszPath = "" Then Return sRet
        ' Removes only one trailing backslash: "C:\" gives "C:", and a path ending in two
        ' backslashes keeps one.
        If Mid(pszPath, Len(pszPath), 1) = "\" Then
            sRet = Left(pszPath, Len(pszPath) - 1)
        End If

        Return sRet

    End Function

    '********************************************************************************
    '関数名: InitRegistry
    '機能：  レジストリキーを初期化する
    '引数:
    '戻り値:
    '********************************************************************************
    Public Sub InitRegistry()

        ' CreateSubKey opens the key if it exists and creates it otherwise, returning it writable
        ' in both cases, so the helpers can write through the stored key without reopening it.
        RegRootKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(PublicConst.xRegRootStr)       'アプリのルートキーを設定する
        RegStartupUserKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(PublicConst.xRegStartupStr)
        ' Makes sure the subkeys named by REG_KEY_COMMON and REG_KEY_APPDATA exist under the root,
        ' so helpers given those names as sSubkey can open them.
        Call CreateRegKey2(REG_KEY_COMMON)
        Call CreateRegKey2(REG_KEY_APPDATA)

    End Sub

    '********************************************************************************
    '関数名: GetRegDword2
    '機能：  アプリ指定データエリアのレジストリから指定キーのdwordを読み出す関数
    '引数：
    'RegEntry    キー
    'sSubkey     サブキー
    '戻り値：  読み出した値
    '********************************************************************************
    Public Function GetRegDword2(ByVal RegEntry As String, Optional ByVal sSubkey As String = "") As Integer

        If sSubkey = "" Then
            ' Returns 0 when the value is absent; the Object returned by GetValue is converted to
            ' Integer by late binding.
            Return RegRootKey.GetValue(RegEntry, 0)
        End If
        ' Opened read-only. OpenSubKey returns Nothing when the subkey does not exist, so it must
        ' have been created, for example by CreateRegKey2, before it is read.
        Dim tmpKey As RegistryKey = RegRootKey.OpenSubKey(sSubkey)                                           'サブキーが指定された場合カレントをサブキーに変更する
        Return tmpKey.GetValue(RegEntry, 0)

    End Function

    '********************************************************************************
    '関数名: SetRegDword2
    '機能：  アプリ指定データエリアのレジストリの指定キーにdwordを書き込む関数
    '引数：   RegEntry    キー
    'dVal        書き込み値
    'sSubkey     サブキー（省略可能）
    '********************************************************************************
    Public Sub SetRegDword2(ByVal RegEntry As String, ByVal dVal As Integer, Optional ByVal sSubkey As String = "")

        If sSubkey = "" Then
            ' An Integer argument is stored as a REG_DWORD value.
            RegRootKey.SetValue(RegEntry, dVal)
            Exit Sub
        End If
        ' True opens the subkey writable, which SetValue requires; the subkey must already exist.
        Dim tmpKey As RegistryKey = RegRootKey.OpenSubKey(sSubkey, True)                                          'サブキーが指定された場合カレントをサブキーに変更する
        tmpKey.SetValue(RegEntry, dVal)

    End Sub

    '********************************************************************************
    '関数名: GetRegString2
    '機能：  アプリ指定データエリアのレジストリの指定キーから文字列を読み出す関数
    '引数：   RegEntry    キー
    'sSubkey     サブキー（省略可能）
    '戻り値：  読み出した文字列
    '********************************************************************************
    Public Function GetRegString2(ByVal RegEntry As String, Optional ByVal sSubkey As String = "") As String
        If sSubkey = "" Then
            ' DirectCast needs the stored value to be a String, so a DWORD stored under the same
            ' name raises InvalidCastException. An absent value gives "".
            Return DirectCast(RegRootKey.GetValue(RegEntry, ""), String)
        End If
        Dim tmpKey As RegistryKey = RegRootKey.OpenSubKey(sSubkey)                                           'サブキーが指定された場合カレントをサブキーに変更する
        Return DirectCast(tmpKey.GetValue(RegEntry, ""), String)

    End Function

    '********************************************************************************
    '関数名: SetRegString2
    '機能：  アプリ指定データエリアのレジストリの指定キーに文字列をセットする関数
    '引数：   RegEntry    キー
    'sVal   書き込み文字列
    'sSubkey     サブキー（省略可能）
    '********************************************************************************
    Public Sub SetRegString2(ByVal RegEntry As String, ByVal sVal As String, Optional ByVal sSubkey As String = "")
        If sSubkey = "" Then
            ' A String is stored as REG_SZ, replacing any value of another type under the same
            ' name.
            RegRootKey.SetValue(RegEntry, sVal)
            Exit Sub
        End If
        Dim tmpKey As RegistryKey = RegRootKey.OpenSubKey(sSubkey, True)                                          'サブキーが指定された場合カレントをサブキーに変更する
        tmpKey.SetValue(RegEntry, sVal)

    End Sub

    '********************************************************************************
    '関数名: DeleteRegEntry2
    '機能：  アプリ指定データエリアのレジストリの指定キーを削除する関数
    '引数：   RegEntry    キー
    'sSubkey     サブキー（省略可能）
    '********************************************************************************
    Public Sub DeleteRegEntry2(ByVal RegEntry As String, Optional ByVal sSubkey As String = "")
        If sSubkey = "" Then
            ' False means an absent value is not an error.
            RegRootKey.DeleteValue(RegEntry, False)
            Exit Sub
        End If
        Dim tmpKey As RegistryKey = RegRootKey.OpenSubKey(sSubkey, True)                                          'サブキーが指定された場合カレントをサブキーに変更する
        tmpKey.DeleteValue(RegEntry, False)

    End Sub

    '********************************************************************************
    '関数名：CreateRegKey2
    '機能：  Registryに指定キーを作成する
    '引数:  RegRootKey に追加するキー
    '********************************************************************************
    Public Sub CreateRegKey2(ByVal sSubKey As String)
        ' Opens the subkey if present and creates it otherwise; a nested name such as "a\b"
        ' creates each level. The returned key is not kept.
        RegRootKey.CreateSubKey(sSubKey)
    End Sub


    '********************************************************************************
    '関数名: DeleteRegKey2
    '機能：  サブキーを指定してRegistryを削除する
    '引数：   RegRootKey から削除するキー
    '********************************************************************************
    Public Sub DeleteRegKey2(ByVal sSubKey As String)
        ' DeleteSubKey removes only a key without subkeys of its own and raises an error
        ' otherwise; False only suppresses the error for an absent key.
        RegRootKey.DeleteSubKey(sSubKey, False)
    End Sub

    '********************************************************************************
    '関数名: SetRegUserRun
    '機能：  HKEY_CURRENT_USER配下にあるStartup文字列をセットする関数
    '引数：  キー
    '********************************************************************************
    Public Sub SetRegUserRun(ByVal RegEntry As String, ByVal sVal As String)
        ' Writes a REG_SZ value on the startup key that InitRegistry opened.
        RegStartupUserKey.SetValue(RegEntry, sVal)
    End Sub

    '********************************************************************************
    '関数名: GetRegUserRun
    '機能：  HKEY_CURRENT_USER配下にあるStartup文字列を読み出す関数
    '戻り値：   読み出した文字列
    '********************************************************************************
    Public Function GetRegUserRun(ByVal RegEntry As String) As String
        ' An absent value gives ""; a value stored as another type raises InvalidCastException in
        ' DirectCast.
        Return DirectCast(RegStartupUserKey.GetValue(RegEntry, ""), String)
    End Function

    '********************************************************************************
    '関数名: DeleteRegUserRun
    '機能：  HKEY_CURRENT_USER配下にあるStartup文字列を削除する関数
    '********************************************************************************
    Public Sub DeleteRegUserRun(ByVal RegEntry As String)
        ' False means an absent value is not an error.
        RegStartupUserKey.DeleteValue(RegEntry, False)
    End Sub

    '********************************************************************************
    '関数名: CheckRegSubKey2
    '機能：  サブキーが存在するか確認する
    '引数：   キー
    '戻り値：   存在ならTRUE    Else   FALSE
    '********************************************************************************
    Public Function CheckRegSubKey2(ByVal RegKey As String) As Boolean
        Dim sRet As RegistryKey

        ' The subkey is opened read-only only to test whether it exists.
        sRet = RegRootKey.OpenSubKey(RegKey)
        If sRet Is Nothing Then Return False Else Return True

    End Function

    '********************************************************************************
    '関数名: GetStringFromIni
    '機能：  指定されたiniファイル読み出し
    '引数:
    ' xSection                 セクション
    ' xKey                     キー
    ' xFile                     ファイル
    '戻り値:   読み出した値(失敗の場合 "")
    '********************************************************************************
    Public Function GetStringFromIni(ByRef xSection As String, ByRef xKey As String, ByRef xFile As String) As String
        Dim ReturnName As String        '返却文字列用

        ReturnName = New String(Chr(0), 256)
        ' "NoKey" as the default lets an absent key be told apart from an empty value, though a
        ' key whose stored text is exactly "NoKey" also reads as absent. At most 254 characters
        ' come back, since the size 255 includes the terminating null.
        Call GetPrivateProfileString(xSection, xKey, "NoKey", ReturnName, 255, xFile)

        ReturnName = GetVBString(ReturnName)
        If ReturnName = "NoKey" Then
            Return ""
        Else
            ' ReturnName is already trimmed, so this second call returns it unchanged.
            Return GetVBString(ReturnName)
        End If

    End Function

    '********************************************************************************
    '関数名: GetDwordFromIni
    '機能：  指定されたiniファイル読み出し
    '引数:
    ' xSection                 セクション
    ' xKey                     キー
    ' xFile                     ファイル
    '戻り値:   読み出した値(失敗の場合  -1)
    '********************************************************************************
    Public Function GetDwordFromIni(ByRef xSection As String, ByRef xKey As String, ByRef xFile As String) As Integer
        Dim ReturnName As String               '返却文字列用

        ReturnName = New String(Chr(0), 256)
        Call GetPrivateProfileString(xSection, xKey, "NoKey", ReturnName, 255, xFile)
        ReturnName = GetVBString(ReturnName)
        ' -1 marks an absent key or section.
        If ReturnName = "NoKey" Then
            Return -1
        Else
            ' Val reads the leading number, so "12abc" gives 12, and non-numeric text gives 0, the
            ' same as a stored 0.
            Return Val(ReturnName)
        End If
    End Function

    '********************************************************************************
    '関数名: SetIniValue
    '機能：  指定されたiniファイルにセクション・キーの文字列データを書き込む
    '引数:
    ' xSection                 セクション
    ' xKey                     キー
    ' xStr                      書き込み文字列
    ' xFile                     ファイル
    '戻り値:
    '********************************************************************************
    Public Sub SetIniValue(ByRef xSection As String, ByRef xKey As String, ByRef xStr As String, ByRef xFile As String)

        ' The API creates the file, section and key as needed. Its return value is ignored, so
        ' callers receive no failure signal.
        Call WritePrivateProfileString(xSection, xKey, xStr, xFile)

    End Sub

    '********************************************************************************
    '関数名: DeleteIniSection
    '機能：  指定されたiniファイルのセクションを削除する
    '引数:  xSection                  セクション
    ' xFile                      ファイル
    '戻り値:  API戻り値
    '********************************************************************************
    Function DeleteIniSection(ByRef xSection As String, ByRef xFile As String) As Integer

        ' Passes vbNullString as the section content and returns the API result, which is nonzero
        ' when the write succeeded.
        DeleteIniSection = WritePrivateProfileSection(xSection, vbNullString, xFile)
    End Function

    '********************************************************************************
    '関数名: GetDateYYYYMMDD
    '機能：  日付をyyyymmdd形式に変換する
    '引数：  Optional ByRef xDate As Date = #12:00:00 AM#   日付（省略時は現在）
    '戻り値：   変換後文字列
    '********************************************************************************
    Public Function GetDateYYYYMMDD(Optional ByRef xDate As Date = #12:00:00 AM#) As String

        ' The default Date value stands for "not given" and is replaced by Now. Because xDate is
        ' ByRef, a caller's variable holding that default is replaced too.
        If xDate = #12:00:00 AM# Then xDate = Now                                '時刻指定がない場合　現在の時刻
        ' Zero-padded to exactly eight digits, yyyymmdd.
        Return Format(Year(xDate), "0000") & Format(Month(xDate), "00") & Format(DateAndTime.Day(xDate), "00")

    End Function

    '********************************************************************************
    '関数名: GetDateYYYYsMMsDD
    '機能：  日付を区切り文字付きの形式に変換する
    '引数：  xDate      日付（省略時は現在）
    '        xSeparetor 　区切り文字列（省略可能）
    '戻り値：   変換後文字列
    '********************************************************************************
    Public Function GetDateYYYYsMMsDD(Optional ByRef xDate As Date = #12:00:00 AM#, Optional ByRef xSeparetor As String = "/") As String

        If xDate = #12:00:00 AM# Then xDate = Now        '時刻指定がない場合　現在の時刻
        ' Example: the separator "-" gives yyyy-mm-dd, and an empty separator gives the same text
        ' as GetDateYYYYMMDD.
        Return Format(Year(xDate), "0000") & xSeparetor & Format(Month(xDate), "00") & xSeparetor & Format(DateAndTime.Day(xDate), "00")

    End Function

    '********************************************************************************
    '関数名: GetTimeHHMISS
    '機能：  時刻をhhmiss形式に変換する
    '引数：  Optional ByRef xDate As Date = #12:00:00 AM#        時刻（省略時は現在）
    '戻り値：   変換後文字列
    '********************************************************************************
    Public Function GetTimeHHMISS(Optional ByRef xDate As Date = #12:00:00 AM#) As String

        If xDate = #12:00:00 AM# Then xDate = Now                                '時刻指定がない場合　現在の時刻
        ' Hours run from 0 to 23, so 2:05:09 PM gives "140509".
        Return Format(Hour(xDate), "00") & Format(Minute(xDate), "00") & Format(Second(xDate), "00")

    End Function

    '********************************************************************************
    '関数名: GetTimeHHkMMkSS
    '機能：  時刻を区切り文字付きの形式に変換する
    '引数：  xDate      時刻（省略時は現在）
    '        xSeparetor 　区切り文字列（省略可能）
    '戻り値：   変換後文字列
    '********************************************************************************
    Public Function GetTimeHHkMMkSS(Optional ByRef xDate As Date = #12:00:00 AM#, Optional ByRef xSeparetor As String = ":") As String

        If xDate = #12:00:00 AM# Then xDate = Now        '時刻指定がない場合　現在の時刻
        ' With the default separator, the same time gives "14:05:09".
        Return Format(Hour(xDate), "00") & xSeparetor & Format(Minute(xDate), "00") & xSeparetor & Format(Second(xDate), "00")

    End Function

    '********************************************************************************
    '関数名：CreateDir
    '機能：   ディレクトリの作成
    '引数：   xPath  作成対象ディレクトリ（存在するものについては作成せずスルーする）
    '戻り値:  True(正常)
    '********************************************************************************
    Public Function CreateDir(ByRef xPath As String) As Boolean
        Dim sDirName As String            'ディレクトリ名
        Dim shDirLevel As Short        'ディレクトリレベル
        Dim i As Short

        ' Any error jumps to ThrowError, which returns False; directories made before the error
        ' remain.
        On Error GoTo ThrowError

        ' A path starting with "\\" is treated as UNC, and everything else as a drive path.
        If Left(xPath, 2) = "\\" Then                           'UNCの場合

            '[\\server\share\]まではディレクトリ作成の対象外とする
            shDirLevel = 1
            ' Counts backslashes from position 5; the count starts at 1, the end of the string
            ' also counts, and only levels above 3 are created, which leaves out the server and
            ' share. Example: "\\srv\share\a\b" reaches level 4 at the "\" after "a" and creates
            ' "\\srv\share\a\", then level 5 at the end and creates "\\srv\share\a\b".
            For i = 5 To Len(xPath)                    '最終文字まで
                If Mid(xPath, i, 1) = "\" Or i = Len(xPath) Then
                    shDirLevel = shDirLevel + 1           'レベルの計算
                    If shDirLevel > 3 Then
                        ' Levels are made from left to right, so each parent exists before MkDir
                        ' creates its child; Dir returns "" only when no folder of that name
                        ' exists.
                        sDirName = Left(xPath, i)
                        'ディレクトリ存在チェック  なければディレクトリ作成
                        If Dir(sDirName, FileAttribute.Directory) = "" Then MkDir(sDirName)     '同じ名前のファイル存在時はエラーになる
                    End If
                End If
            Next

        Else

            'ドライブ指定の場合

            For i = 5 To Len(xPath)                    '最終文字まで
                ' Starting at position 5 leaves out the drive root. Example: "C:\a\b" creates
                ' "C:\a\" at the "\" in position 5 and "C:\a\b" at the end.
                If Mid(xPath, i, 1) = "\" Or i = Len(xPath) Then
                    sDirName = Left(xPath, i)
                    'ディレクトリ存在チェック  なければディレクトリ作成
                    If Dir(sDirName, FileAttribute.Directory) = "" Then MkDir(sDirName)     '同じ名前のファイル存在時はエラーになる
                End If
            Next
        End If

        ' Returns before the label so the success path never runs the handler.
        Return True

ThrowError:
        ' Reached on any error, such as a file with the same name as a folder to create, or denied
        ' access.
        Return False

    End Function

    '********************************************************************************
    '関数名: DevideNumberBy3
    '機能：  指定された数値文字列3桁毎に','を挿入する
    '引数：  xNum   対象数字
    '戻り値：  処理結果
    '********************************************************************************
    Public Function DevideNumberBy3(ByRef xNum As Object) As String
        Dim sRet As String              '戻り値
        Dim sNum As String
        Dim shCnt As Short           'カウンタ
        Dim i As Short

        sRet = ""
        ' STrim turns the value into text without a leading space.
        sNum = STrim(xNum)
        shCnt = 0
        ' Walks from the last character, inserting a comma before every fourth one. Example:
        ' "1234567" gives "1,234,567", and -1234 gives "-1,234". Every character counts, a decimal
        ' point included, so "1234.5" gives "123,4.5".
        For i = Len(sNum) To 1 Step -1
            shCnt = shCnt + 1
            If shCnt = 4 Then
                sRet = "," & sRet
                shCnt = 1
            End If
            sRet = Mid(sNum, i, 1) & sRet
        Next i

        Return sRet

    End Function

    '********************************************************************************
    '関数名: VBShellExecute
    '機能：  ファイル、フォルダを開く
    '引数：   xPath   ファイルパス
    '       xOption  引数
    '       xDir     カレントディレクトリ
    '戻り値：  ShellExecute関数戻り値
    '********************************************************************************
    Public Function VBShellExecute(ByRef xPath As String, Optional ByRef xOption As String = "", Optional ByRef xDir As String = "") As Integer

        '*** 引数に空白文字列を含む場合ダブルコーテーションで囲む
        If xDir <> "" Then ChDir(xDir)
        ' The ChDir above changes the process's current directory and leaves it changed after the
        ' call. xPath is ByRef, so adding quotes also changes the caller's variable, and calling
        ' again with the same variable quotes it a second time.
        If InStr(xPath, " ") > 0 Then xPath = """" & xPath & """"

        ' The "open" verb opens a document with its associated program, a folder in a file window,
        ' or a URL in the default browser. The empty lpDirectory leaves the started program in the
        ' current directory, the one ChDir may just have set.
        Return ShellExecute(GetDesktopWindow(), "open", xPath, xOption, "", SW_SHOW)

    End Function

    '********************************************************************************
    '関数名: CreateDateName
    '機能：  日付文字列を作成する
    '引数：  Optional ByRef xMode As Short = 0        0: YYYYMMDD
    '                                                 1: YYYY年MM月DD日
    '                                                 2: YYYYMMDDHHMMSS
    '                                                 3: YYYY年MM月DD日HH時MM分
    '                                                 4: 曜日（英語）
    '                                                 5: 曜日（日本語）
    '                                                 6,14: YYYYMM
    '                                                 7,15: YYYY年MM月
    '                                                 8: DD
    '                                                 9: DD日
    '                                                 99:custom
    ' xCustom                        99のときformat
    '戻り値：   日付文字列
    '********************************************************************************
    Public Function CreateDateName(Optional ByRef xMode As Short = 0, Optional ByRef xDate As Date = #12:00:00 AM#, Optional ByRef xCustom As String = "") As String
        Dim sRet As String = ""           '戻り値
        Dim sDate As String = ""         'システム日付
        Dim sTime As String = ""          'システム時刻
        Dim sYNF As String = ""               '曜日文字列
        Dim sRetYNF As String = ""               '和名

        ' The default Date value means "now", as in GetDateYYYYMMDD, and the ByRef argument is
        ' replaced in the same way.
        If xDate = #12:00:00 AM# Then xDate = Now                                '時刻指定がない場合　現在の時刻
        sDate = GetDateYYYYMMDD(xDate)                                               '日付文字列取得
        sTime = GetTimeHHMISS(xDate)                                                 '時刻文字列取得
        ' Weekday is fixed to Sunday = 1, so the mapping does not depend on the system's first day
        ' of the week.
        If Weekday(xDate, FirstDayOfWeek.Sunday) = 1 Then
            sRetYNF = "日" : sYNF = "Sunday"
        ElseIf Weekday(xDate, FirstDayOfWeek.Sunday) = 2 Then
            sRetYNF = "月" : sYNF = "Monday"
        ElseIf Weekday(xDate, FirstDayOfWeek.Sunday) = 3 Then
            sRetYNF = "火" : sYNF = "Tuesday"
        ElseIf Weekday(xDate, FirstDayOfWeek.Sunday) = 4 Then
            sRetYNF = "水" : sYNF = "Wednesday"
        ElseIf Weekday(xDate, FirstDayOfWeek.Sunday) = 5 Then
            sRetYNF = "木" : sYNF = "Thursday"
        ElseIf Weekday(xDate, FirstDayOfWeek.Sunday) = 6 Then
            sRetYNF = "金" : sYNF = "Friday"
        ElseIf Weekday(xDate, FirstDayOfWeek.Sunday) = 7 Then
            sRetYNF = "土" : sYNF = "Saturday"
        End If

        ' Modes 6 and 14 give the same text, as do modes 7 and 15.
        Select Case xMode
            Case 0                                               'yyyymmdd
                sRet = sDate
            Case 1                                               'YYYY年MM月DD日
                sRet = Left(sDate, 4) & "年" & Mid(sDate, 5, 2) & "月" & Right(sDate, 2) & "日"
            Case 2                                               'YYYYMMDDHHMMSS
                sRet = sDate & sTime
            Case 3                                               'YYYY年MM月DD日HH時MM分
                sRet = Left(sDate, 4) & "年" & Mid(sDate, 5, 2) & "月" & Right(sDate, 2) & "日" & Left(sTime, 2) & "時" & Mid(sTime, 3, 2) & "分"
            Case 4                                               'Sunday
                sRet = sYNF
            Case 5                                               '日曜日
                sRet = sRetYNF & "曜日"
            Case 6, 14                                            'yyyymm
                sRet = Left(sDate, 4) & Mid(sDate, 5, 2)
            Case 7, 15                                            'yyyy年mm月
                sRet = Left(sDate, 4) & "年" & Mid(sDate, 5, 2) & "月"
            Case 8                                               'dd
                sRet = Right(sDate, 2)
            Case 9                                               'dd日
                sRet = Right(sDate, 2) & "日"
            Case 99                                              '99:custom
                ' The pattern is lowercased first, so tokens match in any case, but literal
                ' letters in it come out lowercase. Longer tokens are replaced before shorter ones
                ' sharing letters: "dddd" before "ddd" before "dd", and "yyyy" before "yy". "mm"
                ' is the month and "mi" the minutes. Example: "yyyy-mm-dd hh:mi" at 14:05 gives
                ' the date digits followed by "14:05".
                sRet = LCase(xCustom)
                ' "aaa" becomes the one-character Japanese weekday, as in "mm/dd(aaa)", and "ddd"
                ' the first three letters of the English name.
                sRet = Replace(sRet, "aaa", sRetYNF)
                sRet = Replace(sRet, "dddd", sYNF)
                sRet = Replace(sRet, "ddd", Left(sYNF, 3))
                sRet = Replace(sRet, "yyyy", Left(sDate, 4))
                sRet = Replace(sRet, "yy", Mid(sDate, 3, 2))
                sRet = Replace(sRet, "mm", Mid(sDate, 5, 2))
                sRet = Replace(sRet, "dd", Right(sDate, 2))
                sRet = Replace(sRet, "hh", Left(sTime, 2))
                sRet = Replace(sRet, "mi", Mid(sTime, 3, 2))
                sRet = Replace(sRet, "ss", Right(sTime, 2))
            ' Modes 10 to 13, and any mode not listed, return "".
            Case 10
            Case 11
            Case 12
            Case 13

        End Select

        Return sRet

    End Function

    '********************************************************************************
    '関数名: GetTempDir
    '機能：  テンポラリフォルダのパスを取得する
    '戻り値：  テンポラリフォルダのパス
    '********************************************************************************
    Public Function GetTempDir() As String
        Dim sBuf As String        'バッファ用文字列

        sBuf = New String(Chr(0), 512)
        ' GetTempPath writes the path, ending in a backslash, into the start of the buffer; the
        ' rest stays null and is cut off.
        Call GetTempPath(512, sBuf)
        Return GetVBString(sBuf)

    End Function

    '********************************************************************************
    '関数名: LenSJIS
    '機能：  文字列のバイト長を算出する（0以外のバイト数）
    '引数：  xStr       処理文字列
    '戻り値：   バイト長
    '********************************************************************************
    Public Function LenSJIS(ByRef xStr As String) As Integer
        ' Counts the nonzero bytes of the UTF-16 encoding, so ASCII counts one per character and
        ' most Japanese characters two. Example: "Aあ" is 41 00 42 30, three nonzero bytes. A
        ' character with a zero low byte, such as U+3000, counts as one.
        Dim sBuf() As Byte = System.Text.Encoding.Unicode.GetBytes(xStr)
        Dim i As Integer

        LenSJIS = 0
        For i = LBound(sBuf) To UBound(sBuf)
            If sBuf(i) <> 0 Then LenSJIS = LenSJIS + 1        '0以外のものは1と認識する
        Next

        Return LenSJIS

    End Function

    '********************************************************************************
    '関数名: LeftSJIS
    '機能：  全角を2文字として左から指定長の文字列を取り出す
    '引数：  xStr       処理文字列
    '        xGetLen    得たい文字数
    '戻り値：   処理後文字列
    '********************************************************************************
    Public Function LeftSJIS(ByRef xStr As String, ByRef xGetLen As Integer) As String
        Dim sBuf() As Byte                    'バイト数チェック用
        Dim sRet As String = ""               '戻り値
        Dim LenSJIS As Integer                 '処理長
        Dim i As Integer

        LenSJIS = 0
        For i = 1 To Len(xStr)
            ' The second byte of a UTF-16 little-endian character is its high byte; zero counts as
            ' one column and anything else as two. The local LenSJIS hides the function of the
            ' same name inside this function.
            sBuf = System.Text.Encoding.Unicode.GetBytes(Mid(xStr, i, 1))          '上位バイトが0なら半角と認識する
            If sBuf(1) = 0 Then LenSJIS = LenSJIS + 1 Else LenSJIS = LenSJIS + 2
            ' Stops before a wide character that would overshoot. Example: "ABあC" with 3 gives
            ' "AB", and with 4 it gives "ABあ".
            If LenSJIS > xGetLen Then Exit For        '全長が必要長を上回ったら終了
            If LenSJIS = xGetLen Then
                sRet = sRet & Mid(xStr, i, 1)             'ピッタリ足りたときは１件足して終了
                Exit For
            End If
            sRet = sRet & Mid(xStr, i, 1)
        Next

        Return sRet

    End Function

    '********************************************************************************
    '関数名: CountLines
    '機能：  テキスト文字列内の行数をカウントする
    '引数：  sTxt       テキスト
    '戻り値：  行数
    '********************************************************************************
    Public Function CountLines(ByRef sTxt As String) As Short
        Dim shCount As Integer          'カウンタ

        CountLines = 1
        For shCount = 1 To Len(sTxt)
            ' A CRLF pair is counted once by moving the loop counter past its LF, and a lone CR or
            ' LF also ends a line. Example: "a"+CRLF+"b"+LF+"c" gives 3. An empty string gives 1,
            ' and a trailing line break adds one more line.
            If Mid(sTxt, shCount, 2) = vbCrLf Then
                CountLines = CountLines + 1
                shCount = shCount + 1
            ElseIf Mid(sTxt, shCount, 1) = vbCr Then
                CountLines = CountLines + 1
            ElseIf Mid(sTxt, shCount, 1) = vbLf Then
                CountLines = CountLines + 1
            End If
        Next
        Return CountLines

    End Function

    '********************************************************************************
    '関数名: CreateShortcutToDesktop
    '機能：  デスクトップにショートカットを作成する
    '引数:  xLinkName          ショートカット名
    '       xPgmPath        リンク先パス
    '       xArg            /option文字列
    '戻り値:  Nothing
    '********************************************************************************
    Public Sub CreateShortcutToDesktop(ByRef xLinkName As String, ByRef xPgmPath As String, Optional ByRef xArg As String = "")

        'ショートカットを作成する
        Dim fsolnk As Object
        Dim lnk As Object
        Dim sPathDesk As String

        ' The Windows Script Host shell object is created by ProgID and used late-bound, so its
        ' property and method names are resolved only at run time.
        fsolnk = CreateObject("WScript.Shell")
        ' DesktopDirectory is the current user's desktop folder.
        sPathDesk = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        ' CreateShortcut only builds the shortcut object in memory; nothing is written to disk
        ' until save.
        lnk = fsolnk.CreateShortcut(sPathDesk & "\" & xLinkName & ".lnk")

        With lnk
            If xArg = "" Then .targetpath = xPgmPath Else .targetpath = xPgmPath & " " & xArg
            .description = xLinkName
            ' The icon is taken from the target program itself.
            .iconlocation = xPgmPath
            ' The shortcut starts the program with the desktop as its working folder.
            .workingdirectory = sPathDesk
            .save()
        End With

    End Sub

    '********************************************************************************
    '関数名: IsChkON
    '機能：  チェックがついているかを調べる
    '引数：  Cbox チェックボックス
    '戻り値: TRUE チェック or FALSE
    '********************************************************************************
    Public Function IsChkON(ByRef Cbox As CheckBox) As Boolean
        ' An Indeterminate box makes both IsChkON and IsChkOFF return False.
        If Cbox.CheckState = CheckState.Checked Then Return True Else Return False
    End Function

    '********************************************************************************
    '関数名: IsChkOFF
    '機能：  チェックがはずれているかを調べる
    '引数：  Cbox チェックボックス
    '戻り値: TRUE チェックなし or FALSE
    '********************************************************************************
    Public Function IsChkOFF(ByRef Cbox As CheckBox) As Boolean
        If Cbox.CheckState = CheckState.Unchecked Then Return True Else Return False
    End Function


    '********************************************************************************
    '関数名: ObjEnable
    '機能：  Objectを使用可能に設定する
    '引数:  xObj        対象Object
    '戻り値: TRUE
    '********************************************************************************
    Public Function ObjEnable(ByRef xObj As Object) As Boolean
        ' xObj is late-bound and needs Enabled and Name properties, so any control can be passed.
        xObj.Enabled = True
        ' Only controls whose names start with TXT, CMB, LST or DIR, in any case, get the
        ' background change; "txtName" does and "btnOk" does not.
        If UCase(Left(xObj.Name, 3)) = "TXT" Or UCase(Left(xObj.Name, 3)) = "CMB" Or UCase(Left(xObj.Name, 3)) = "LST" Or UCase(Left(xObj.Name, 3)) = "DIR" Then xObj.BackColor = SystemColors.Window            'ウインドウ背景色(&H80000005)
        Return True     'TRUE
    End Function

    '********************************************************************************
    '関数名: ObjDisable
    '機能：  Objectを使用不可能に設定する
    '引数: xObj オブジェクト
    '戻り値: TRUE
    '********************************************************************************
    Public Function ObjDisable(ByRef xObj As Object) As Boolean
        xObj.Enabled = False
        ' The same prefix rule as ObjEnable; the grey background marks input controls that cannot
        ' be edited.
        If UCase(Left(xObj.Name, 3)) = "TXT" Or UCase(Left(xObj.Name, 3)) = "CMB" Or UCase(Left(xObj.Name, 3)) = "LST" Or UCase(Left(xObj.Name, 3)) = "DIR" Then xObj.BackColor = SystemColors.Control            'ボタン面の色(&H8000000F)
        Return True 'TRUE
    End Function

    '********************************************************************************
    '関数名: ObjWarningON
    '機能：  前景色を変更する
    '引数:
    ' xObj                     対象オブジェクト
    ' xColor                   色
    '戻り値:
    '********************************************************************************
    Public Function ObjWarningON(ByRef xObj As Object, Optional ByRef xColor As Short = COLOR_NO_RED) As Boolean
        ' xColor is an OLE color converted with ColorTranslator.FromOle; as a Short it can carry
        ' values only up to 32767.
        If UCase(Left(xObj.Name, 3)) = "TXT" Or UCase(Left(xObj.Name, 3)) = "CMB" Or UCase(Left(xObj.Name, 3)) = "LST" Or UCase(Left(xObj.Name, 3)) = "DIR" Then xObj.ForeColor = ColorTranslator.FromOle(xColor)
        Return True
    End Function

    '********************************************************************************
    '関数名: ObjWarningOFF
    '機能：  前景色を既定値に戻す
    '引数:
    ' xObj                     対象オブジェクト
    '戻り値:
    '********************************************************************************
    Public Function ObjWarningOFF(ByRef xObj As Object) As Boolean
        ' Restores the system text color under the same name-prefix rule as ObjWarningON.
        If UCase(Left(xObj.Name, 3)) = "TXT" Or UCase(Left(xObj.Name, 3)) = "CMB" Or UCase(Left(xObj.Name, 3)) = "LST" Or UCase(Left(xObj.Name, 3)) = "DIR" Then xObj.ForeColor = SystemColors.ControlText   'ボタンテキストの色(&H80000012)
        Return True
    End Function

    '********************************************************************************
    '関数名: OutputCsv
    '機能：  List内容をCsv形式で書き出す
    '引数：  xList            出力対象コントロール
    '        xFileName        出力先ファイル名
    '        xHeaderOutFlag   出力ヘッダがある場合True
    '戻り値：  Nothing
    '********************************************************************************
    Public Function OutputCsv(ByRef xList As ListView, ByRef xFileName As String, Optional ByRef xHeaderOutFlag As Boolean = False, Optional ByRef xStartCol As Short = 0, Optional ByRef xSep As String = ",", Optional ByRef xEndCol As Short = -1) As Object
        Dim StrLine As String                           '書き込み文字列行
        Dim f As Short                                  'ファイル番号
        Dim i As Short                                  '行カウンタ
        Dim j As Short                                  'カラムカウンタ
        Dim x_end_col As Short                          '最終カラム数

        ' x_end_col is one past the last column written, and -1 means all columns.
        If xEndCol = -1 Then x_end_col = xList.Columns.Count Else x_end_col = xEndCol
        f = FreeFile()
        ' The handler covers only FileOpen; after On Error GoTo 0, an error while writing rows is
        ' raised to the caller.
        On Error GoTo ThrowError

        ' OpenMode.Output replaces any existing file.
        FileOpen(f, xFileName, OpenMode.Output)
        On Error GoTo 0

        StrLine = ""
        If xHeaderOutFlag Then
            For j = xStartCol To (x_end_col - 1)
                StrLine = StrLine & xSep & CheckCunma(xList.Columns.Item(j).Text)
            Next
            ' Each header cell is written with a separator in front, and Mid drops the first
            ' character, so xSep is expected to be one character. Example: headers Name and Size
            ' give ",Name,Size" and then "Name,Size".
            StrLine = Mid(StrLine, 2)
            PrintLine(f, StrLine)
        End If

        For i = 0 To xList.Items.Count - 1
            StrLine = ""
            With xList.Items(i)

                ' In a ListView, SubItems(0) is the item's own text, so when starting at column 0
                ' that text is written once from .Text and the loop continues from column 1.
                If xStartCol = 0 Then                   '項目0カラム設定
                    StrLine = CheckCunma(.Text)
                    j = 1
                Else
                    j = xStartCol
                End If

                For j = j To (x_end_col - 1)
                    StrLine = StrLine & xSep & CheckCunma(.SubItems(j).Text)
                Next

            End With

            '先頭にセパレータがあったらはずす
            If Left(StrLine, 1) = xSep Then
                ' When xStartCol is above 0, the first cell also carries a leading separator,
                ' which is removed here.
                StrLine = Mid(StrLine, 2)
            End If
            PrintLine(f, StrLine)

        Next

        FileClose(f)
        Exit Function

ThrowError:
        ' Reports the error text with the file name; for error 53 the file is closed before
        ' leaving.
        ReportError(GetErrorMsg(Err.Number, , xFileName))
        Select Case Err.Number
            Case 53                                                                             'ファイルが見つからない
                FileClose(f)
                Exit Function
            Case Else

        End Select

    End Function

    '********************************************************************************
    '関数名: CheckCunma
    '機能：  "を""に置換し、チェック対象文字列が含まれている場合は"で囲む
    '引数：  xStr             対象文字列
    '        xCheckStr        チェック対象文字列
    '戻り値： 処理済み文字列
    '********************************************************************************
    Public Function CheckCunma(ByRef xStr As String, Optional ByRef xCheckStr As String = ",") As String
        Dim i As Short
        Dim sTmp As String

        sTmp = ""
        ' Each quote is doubled, and the whole value is wrapped in quotes only when it contains
        ' xCheckStr. Example: x,"y" becomes "x,""y""", while a"b, which has no comma, becomes a""b
        ' without wrapping.
        For i = 1 To Len(xStr)

            If Mid(xStr, i, 1) = """" Then
                sTmp = sTmp & """"""        '"を重ねる
            Else
                sTmp = sTmp & Mid(xStr, i, 1)
            End If

        Next

        If InStr(sTmp, xCheckStr) > 0 Then      ',が含まれていた場合
            Return """" & sTmp & """"
        Else
            Return sTmp
        End If
    End Function


    '********************************************************************************
    '関数名: InputCsv
    '機能：  CSVファイルを読み込んでリストビューに表示する
    '引数：  xList                  出力リストコントロール
    '        xFileName              入力CSVファイル名
    '        xFirstIsHeaderFlag     入力ヘッダがある場合True
    '        xAddMode               Trueならば追加モード
    '        xLineNo                No行をいれる場合True
    '        xSep                   セパレータ
    '        xMaxLine               最大行数
    '戻り値：  Nothing
    '********************************************************************************
    Public Function InputCsv(ByRef xList As ListView, ByRef xFileName As String, Optional ByRef xFirstIsHeaderFlag As Boolean = False, Optional ByRef xStartCol As Short = 0, Optional ByRef xAddMode As Boolean = False, Optional ByRef xLineNo As Boolean = False, Optional ByRef xSep As String = ",", Optional ByVal xMaxLine As Integer = 250) As Object
        Dim StrLine As String                               '読み込み用文字列
        Dim f As Short                                      'ファイル番号
        Dim i As Integer                                    '行カウンタ
        Dim j As Short                                      'カラムカウンタ
        Dim myLi As ListViewItem                            '追加項目用リストビュー項目
        Dim cntCol As Integer                               '挿入列カウンタ
        Dim sBuf As String                                  '１文字処理用
        Dim ckCunmaFlg As Boolean                           'ダブルコーテーション内の場合true
        Dim sStr As String                                  '１項目読み込み内部バッファ
        Dim shSplitCount As Short                          'セパレータ個数カウンタ
        Dim bHeader As Boolean = True                       '最初の1行目がヘッダかを示すフラグ

        If Not (xAddMode) Then xList.Items.Clear()          '追加モードでない場合ListView初期化
        f = FreeFile()
        On Error GoTo ThrowError

        FileOpen(f, xFileName, OpenMode.Input)
        ' i starts at the current item count, so appended rows continue the numbering and keys,
        ' and xMaxLine counts rows already in the list.
        i = xList.Items.Count
        Do While Not EOF(f)
            StrLine = LineInput(f)
            sStr = ""                                           'ダブルコーテーション内はコーテーション閉じまでが１項目
            ckCunmaFlg = False
            ' Empty lines are skipped and count neither as the header nor toward xMaxLine.
            If StrLine <> "" Then
                If xFirstIsHeaderFlag And bHeader Then          '先頭のヘッダを除外する
                    bHeader = False
                Else
                    If xLineNo Then
                        ' The key is "key_" plus the row index; with xLineNo the item text is the
                        ' same number, and CSV fields then fill from column 1.
                        myLi = xList.Items.Insert(i, "key_" & STrim(i), STrim(i), "")
                        cntCol = 1
                    Else
                        myLi = xList.Items.Insert(i, "key_" & STrim(i), "", "")
                        cntCol = 0
                    End If

                    ' Pre-creates Columns.Count + 1 subitems, indexes 0 through Columns.Count, so
                    ' that later assignments by index find a slot. The line number in subitem 0 is
                    ' kept.
                    For j = cntCol To xList.Columns.Count
                        If myLi.SubItems.Count > j Then
                            myLi.SubItems(j).Text = ""
                        Else
                            myLi.SubItems.Insert(j, New ListViewItem.ListViewSubItem(Nothing, ""))
                        End If
                    Next
                    ckCunmaFlg = False
                    shSplitCount = 0
                    ' Runs one position past the end, where Mid returns "", so the last field is
                    ' stored like the others.
                    For j = 1 To Len(StrLine) + 1                       '行末の次の位置まで処理する
                        sBuf = Mid(StrLine, j, 1)
                        If sBuf = """" Then                             'ダブルコーテーションの場合
                            ' Whether inside quotes or not, a doubled quote adds one literal quote
                            ' and skips its partner. Example: "a""b",c gives a"b and c.
                            If j < Len(StrLine) And Mid(StrLine, j, 2) = sBuf & sBuf Then   '""は"１文字として扱う
                                sStr = sStr & sBuf
                                j = j + 1
                            Else
                                ' A single quote only toggles the in-quotes state and is not kept
                                ' in the field.
                                ckCunmaFlg = Not (ckCunmaFlg)                           'ckCunmaFlgをトグルする
                            End If
                        Else
                            If sBuf = xSep Or j = Len(StrLine) + 1 Then    'セパレータの位置か、最後の位置の場合
                                ' A separator inside quotes is kept as text. If a quote is never
                                ' closed, the end of the line is reached in quoted state, and the
                                ' last field is not stored.
                                If ckCunmaFlg Then
                                    sStr = sStr & sBuf        'ダブルコーテーション内のセパレータは文字として扱う
                                Else
                                    shSplitCount = shSplitCount + 1
                                    ' Fields are numbered from 1, so an xStartCol of 0 or 1 keeps
                                    ' every field, and 3 skips the first two.
                                    If shSplitCount >= xStartCol Then       '読み込み開始カラムの場合
                                        If cntCol = 0 Then
                                            myLi.Text = sStr
                                        Else
                                            ' Fields beyond the list's column count are dropped,
                                            ' though cntCol keeps counting.
                                            If cntCol < xList.Columns.Count Then
                                                If myLi.SubItems.Count > cntCol Then
                                                    myLi.SubItems(cntCol).Text = sStr
                                                Else
                                                    myLi.SubItems.Insert(cntCol, New ListViewItem.ListViewSubItem(Nothing, sStr)) 'subitemが存在しなかった場合追加
                                                End If
                                            End If
                                        End If
                                        cntCol = cntCol + 1
                                    End If
                                    sStr = ""
                                End If
                            Else
                                sStr = sStr & sBuf
                            End If
                        End If
                    Next j
                    ' Counts stored rows; reading stops once the total reaches xMaxLine, 250 by
                    ' default.
                    i = i + 1
                    '*** 最大件数に達した場合取り込みを終了する
                    If i >= xMaxLine Then Exit Do
                End If
            End If
        Loop
        FileClose(f)
        Exit Function

ThrowError:
        ' Reports the error with the file name; both branches close the file.
        ReportError(GetErrorMsg(Err.Number, , xFileName))
        Select Case Err.Number
            Case 53                                                                             'ファイルが見つからない
                FileClose(f)
                Exit Function
            Case Else
                FileClose(f)                                                                    '読み込み中のエラーでもファイルを閉じる
        End Select

    End Function

    '********************************************************************************
    '関数名: CheckStringIsIP
    '機能：  文字列の中身としてIP Addressらしきものが入っているか否かを返す
    '引数:   xStr       チェック対象文字列
    '戻り値: TRUE   正常   else - FALSE
    '********************************************************************************
    Public Function CheckStringIsIP(ByRef xStr As String) As Boolean
        Dim n As Short                   'カウンタ
        Dim cnt As Short                 'ドット数
        Dim caAddr(3) As String        '各数値用
        Dim i As Short

        '*** 長さ、内容がIP Addressらしきものであることを確認する
        If Len(xStr) > 15 Then Exit Function        'Len(100.100.100.100)より長い
        '*** ドット個数をカウントし各要素を取り出す
        cnt = 0
        ' Every early Exit Function returns False, the default. A string longer than 15 characters
        ' has already left above. Here the text is split on dots into caAddr(0) to caAddr(3), and
        ' a fourth dot leaves at once, before the index could pass 3.
        For n = 1 To Len(xStr)
            If Mid(xStr, n, 1) = "." Then
                cnt = cnt + 1
                ' More than three dots can never form four parts, so the check stops here.
                If cnt > 3 Then Exit Function        'ドット数が３個を超えたらアウト
            Else
                caAddr(cnt) = caAddr(cnt) & Mid(xStr, n, 1)
            End If
        Next

        ' Exactly three dots are required.
        If cnt <> 3 Then Exit Function
        '*** 各要素の値と文字を調べる
        For i = 0 To 3
            If Val(caAddr(i)) > 254 Then Exit Function

            For n = 1 To Len(caAddr(i))
                ' Each character must be a digit. An empty part passes both checks, since Val("")
                ' is 0, so "1..2.3" returns True.
                If (Asc(Mid(caAddr(i), n, 1)) > Asc("9") Or (Asc(Mid(caAddr(i), n, 1)) < Asc("0"))) Then Exit Function

            Next
        Next

        Return True

    End Function

    '********************************************************************************
    '関数名: InputTxt
    '機能：  テキストボックスにテキストファイルを読み込む
    '引数：  xTxtBox       テキストボックス
    '        xFileName     ファイル名
    '        xAddMode      追加モード
    '********************************************************************************
    Public Sub InputTxt(ByRef xTxtBox As TextBox, ByRef xFileName As String, Optional ByRef xAddMode As Boolean = False)
        Dim StrBuf As String        '読み込みバッファ
        Dim f As Short              'ファイル番号

        ' In append mode the existing text is kept, and the first new line is joined to it with
        ' CRLF.
        If Not xAddMode Then xTxtBox.Text = ""           '追加モードでない場合テキストボックス初期化
        f = FreeFile()
        On Error GoTo ThrowError

        FileOpen(f, xFileName, OpenMode.Input)

        Do While Not EOF(f)
            StrBuf = LineInput(f)
            ' Lines are rejoined with CRLF whatever line endings the file used. While the box is
            ' still empty, blank lines add nothing, so leading blank lines are lost.
            If xTxtBox.Text <> "" Then
                xTxtBox.Text = xTxtBox.Text & vbCrLf & StrBuf
            Else
                xTxtBox.Text = StrBuf
            End If
        Loop
        FileClose(f)
        Exit Sub

ThrowError:
        ' Reports the error with the file name; both branches close the file.
        ReportError(GetErrorMsg(Err.Number, , xFileName))
        Select Case Err.Number
            Case 53                                                                             'ファイルが見つからない
                FileClose(f)
                Exit Sub
            Case Else
                FileClose(f)                                                                    '読み込み中のエラーでもファイルを閉じる
        End Select

    End Sub

    '********************************************************************************
    '関数名: OutputTxt
    '機能：  テキストボックス内容をテキスト形式で書き出す
    '引数：  xTxtBox            出力対象テキストボックス
    '        xFileName          出力先ファイル名
    '********************************************************************************
    Public Sub OutputTxt(ByRef xTxtBox As TextBox, ByRef xFileName As String)
        Dim f As Short          'ファイル番号

        f = FreeFile()
        On Error GoTo ThrowError

        ' OpenMode.Output replaces any existing file.
        FileOpen(f, xFileName, OpenMode.Output)
        ' PrintLine writes the text followed by a line break, so the file ends with one more line
        ' break than the box holds.
        PrintLine(f, xTxtBox.Text)
        FileClose(f)
        Exit Sub

ThrowError:
        ReportError(GetErrorMsg(Err.Number, , xFileName))
        Select Case Err.Number
            Case 53                                                                             'ファイルが見つからない
                FileClose(f)
                Exit Sub
            Case Else
                FileClose(f)                                                                    '書き込み中のエラーでもファイルを閉じる
        End Select

    End Sub

    '********************************************************************************
    '関数名:　GetSecondFromHour
    '機能：  時間を秒数に変換する
    '引数：  xHour      hh:mm:ss型時間
    '戻り値：  秒数
    '********************************************************************************
    Public Function GetSecondFromHour(ByRef xHour As String) As Integer
        Dim iBuf(3) As Integer     '処理バッファ
        Dim sBuf As String
        Dim shcnt As Short
        Dim i As Short

        sBuf = ""
        ' Parts are taken right to left into seconds, minutes and hours, indexes 3, 2 and 1, so
        ' short forms also work. Example: "1:02:03" gives 3723, "05:30" gives 330 and "90" gives
        ' 90. A fourth part from the left lands in index 0 and is ignored.
        shcnt = 3
        For i = Len(xHour) To 1 Step -1
            If Mid(xHour, i, 1) = ":" Then
                ' Val gives 0 for an empty or non-numeric part.
                iBuf(shcnt) = Val(sBuf)
                sBuf = ""
                shcnt = shcnt - 1
            Else
                sBuf = Mid(xHour, i, 1) & sBuf
            End If
        Next
        iBuf(shcnt) = Val(sBuf)

        Return (iBuf(1) * 3600 + iBuf(2) * 60 + iBuf(3))

    End Function

    '********************************************************************************
    '関数名:　GetHourFromSecond
    '機能：  秒数をhh:mm:ss形式に変換する
    '引数：  xSecond    秒数
    '戻り値：  hh:mm:ss形式時間
    '********************************************************************************
    Public Function GetHourFromSecond(ByRef xSecond As Integer) As String
        Dim sRet As String         '戻り値バッファ
        Dim iBuf As Integer        '処理用バッファ
        Dim iHH As Integer                       '時間数
        Dim iMM As Integer                       '分数
        Dim iSS As Integer                       '秒数

        ' Example: 3723 gives 1 hour with 123 seconds left, then 2 minutes and 3 seconds, so
        ' "1:02:03"; 330 gives "5:30" and 45 gives "45". Hours do not wrap at 24, so 90000 gives
        ' "25:00:00". The output reads back through GetSecondFromHour.
        iHH = Int(xSecond / 3600)                                       '時間数取り出し
        iBuf = xSecond Mod 3600                                        '余り秒抜き出し
        iMM = Int(iBuf / 60)                                                '分数抜き出し
        iSS = iBuf Mod 60                                                     '秒数取り出し

        sRet = ""                                                              'クリア
        ' Leading zero units are dropped, and the first unit shown is not padded.
        If iHH > 0 Then
            sRet = STrim(iHH) & ":" & Format(iMM, "00") & ":" & Format(iSS, "00")
        ElseIf iMM > 0 Then
            sRet = STrim(iMM) & ":" & Format(iSS, "00")
        Else
            sRet = STrim(iSS)
        End If

        Return sRet

    End Function

    '********************************************************************************
    '関数名: DevideString
    '機能：  デリミタで区切られた文字列から指定番号の要素を取り出す
    '引数： xStr      　　処理対象文字列
    '      xNo       取り出す要素番号（見つからない場合-1が返る）
    '      xRet      結果取得フラグ
    '      xDev      デリミタ文字
    '戻り値： 取り出した文字列
    '********************************************************************************
    Public Function DevideString(ByRef xStr As String, ByRef xNo As Integer, ByRef xRet As Boolean, Optional ByRef xDev As String = ",;") As String
        Dim i, j As Short            'カウンタ
        Dim count As Short               '要素カウンタ
        Dim sBuf As String         '処理用バッファ
        Dim sChar As String        '１文字格納用
        Dim Flg As Boolean      'デリミタ検出フラグ

        xRet = False
        count = 1
        sBuf = ""
        Flg = False


        ' Every character of xDev is a delimiter, "," and ";" by default, and xNo counts elements
        ' from 1. Example: "a,b;c" with 2 gives "b", and "a,,c" with 2 gives "" with xRet True.
        For i = 1 To Len(xStr)
            sChar = Mid(xStr, i, 1)

            For j = 1 To Len(xDev)
                ' Any single character of xDev that matches ends the current element.
                If sChar = Mid(xDev, j, 1) Then Flg = True
            Next j

            If Flg Then
                If count = xNo Then
                    DevideString = sBuf
                    xRet = True
                    Exit Function
                Else
                    count = count + 1
                    sBuf = ""
                    Flg = False
                End If
            Else
                sBuf = sBuf & sChar
            End If

        Next i

        ' The last element has no delimiter after it, so it is checked here.
        If count = xNo Then
            xRet = True
            Return sBuf
        Else
            ' xNo is ByRef, so the caller's variable becomes -1 when the element does not exist.
            xNo = -1        'xNoに-1を代入して返す
            Return ""
        End If
    End Function

    '********************************************************************************
    '関数名: CheckFileMatch
    '機能：  ファイル名が指定パターンと適合するか否か
    '引数：   xFile        ファイル
    ' xExts       パターン　「,」または「;」で区切って複数指定可能
    '戻り値： TRUE          Match
    'NOTE: 例"sp.exe,ss.exe" Or "sp.*,ss.*"
    '********************************************************************************
    Public Function CheckFileMatch(ByRef xFile As String, ByRef xExts As String) As Boolean
        Dim bRet As Boolean = False         '戻り値
        Dim sBuf As String            '処理途中バッファ
        Dim i As Short

        ' The added comma makes the last pattern get tested. xExts is ByRef, so the caller's
        ' string gains a comma on every call.
        xExts = xExts & ","
        sBuf = ""
        For i = 1 To Len(xExts)
            If (Mid(xExts, i, 1) = "," Or Mid(xExts, i, 1) = ";") Then
                ' Both sides are lowercased, so the Like match ignores case, and patterns can use
                ' Like's *, ? and # wildcards. Example: "SP.EXE" against "sp.*,ss.*" returns True.
                ' An empty pattern between two delimiters matches only an empty file name.
                If LCase(xFile) Like LCase(sBuf) Then
                    bRet = True
                    Exit For
                End If
                sBuf = ""
            Else
                sBuf = sBuf & Mid(xExts, i, 1)
            End If
        Next

        Return bRet

    End Function

    '********************************************************************************
    '関数名: STrim
    '機能：  数値を先頭空白なしの文字列に変換する
    '引数：  xVal 　対象数値を含む変数
    '戻り値： 整形後文字列
    '********************************************************************************
    Public Function STrim(ByRef xVal As Object) As String
        ' Str gives non-negative numbers a leading space and always uses "." as the decimal point,
        ' so 5 gives "5" and 2.5 gives "2.5" whatever the culture.
        Return Trim(Str(xVal))
    End Function

    '********************************************************************************
    '関数名: Swap
    '機能：  2つのパラメータを取り替える。型フリー
    '引数：  a　対象Object1
    '       b　対象Object2
    '戻り値：  TRUE
    '********************************************************************************
    Public Function Swap(ByRef a As Object, ByRef b As Object) As Boolean
        Dim sBuf As Object                      '処理中バッファ
        sBuf = a
        a = b
        b = sBuf
        Return True
    End Function

    '********************************************************************************
    '関数名: GetErrorMsg
    '機能：  エラーコードを自然言語文字列に置換する
    '引数：
    ' xErrNum                 エラーナンバー
    ' xType                    エラーナンバー種別 1-VB/2-WIN32
    ' xMsg                     付加メッセージ
    '戻り値：  エラーコードに対応した文字列
    '********************************************************************************
    Public Function GetErrorMsg(ByRef xErrNum As Integer, Optional ByRef xType As Integer = ERR_MSG_TYPE_VB, Optional ByRef xMsg As String = "") As String
        Dim ErrMsg As String = ""                                                             '文字列集計用

        ' xType picks the table: VB run-time error numbers such as 53, or Win32 error codes such
        ' as 2.
        Select Case xType

            Case ERR_MSG_TYPE_VB
                Select Case xErrNum
                    Case 51
                        ErrMsg = "内部エラーです。"
                    Case 52
                        ErrMsg = "ファイル名またはファイル番号が不正です。"
                    Case 53
                        ErrMsg = "ファイルが見つかりません。"
                    Case 54
                        ErrMsg = "ファイル モードが不正です。"
                    Case 57
                        ErrMsg = "デバイス I/O エラーです。"
                    Case 61
                        ErrMsg = "ディスクの空き容量が不足しています。"
                    Case 68
                        ErrMsg = "デバイスが準備されていません。"
                    Case 70
                        ErrMsg = "ファイルが書き込み禁止かロックされています。"
                    Case 71
                        ErrMsg = "ディスクが準備されていません。"
                    Case 75
                        ErrMsg = "パス名が無効です。"
                    Case 76
                        ErrMsg = "パスが見つかりません。"
                    Case 380
                        ErrMsg = "プロパティの値が不正です。"
                    ' Any VB number not listed gets a generic text.
                    Case Else
                        ErrMsg = "MSVB Error!! "
                End Select

            Case ERR_MSG_TYPE_WINAPI
                ' Codes listed without a text, such as 1, 9 or 24 to 31, and codes not listed at
                ' all, leave the text empty, so the result is just the number and a colon.
                Select Case xErrNum
                    Case -1
                        ErrMsg = "エラー"
                    Case 0
                        ErrMsg = "正常"
                    Case 1
                    Case 2
                        ErrMsg = "指定されたファイルが見つかりません。 "
                    Case 3
                        ErrMsg = "指定されたパスが見つかりません。 "
                    Case 4
                        ErrMsg = "ファイルを開くことができません。 "
                    Case 5
                        ErrMsg = "アクセスが拒否されました。"
                    Case 6
                        ErrMsg = "ハンドルが無効です。 "
                    Case 7
                        ErrMsg = "記憶域制御ブロックが壊れています。 "
                    Case 8
                        ErrMsg = "このコマンドを実行するのに十分な記憶域がありません。 "
                    Case 9
                    Case 10
                        ErrMsg = "環境が間違っています。 "
                    Case 11
                        ErrMsg = "間違ったフォーマットのプログラムを読み込もうとしました。"
                    Case 12
                        ErrMsg = "アクセス コードが無効です。 "
                    Case 13
                        ErrMsg = "データが無効です。 "
                    Case 14
                        ErrMsg = "この操作を完了するのに十分な記憶域がありません。 "
                    Case 15
                        ErrMsg = "指定されたドライブが見つかりません。 "
                    Case 16
                        ErrMsg = "ディレクトリを削除できません。 "
                    Case 17
                        ErrMsg = "ファイルを別のディスク ドライブに移動できません。 "
                    Case 18
                        ErrMsg = "これ以上ファイルがありません。 "
                    Case 19
                        ErrMsg = "このメディアは書き込み禁止になっています。 "
                    Case 20
                        ErrMsg = "指定されたデバイスが見つかりません。 "
                    Case 21
                        ErrMsg = "デバイスの準備ができていません。 "
                    Case 22
                    Case 23
                        ErrMsg = "データ エラー (巡回冗長検査 (CRC) エラー) です。 "
                    Case 24, 25, 26, 27, 28, 29, 30, 31
                    Case 32
                        ErrMsg = "プロセスはファイルにアクセスできません。別のプロセスが使用中です。 "
                    Case 33
                        ErrMsg = "プロセスはファイルにアクセスできません。別のプロセスがファイルの一部をロックしています。 "
                    Case 34, 35, 36, 37, 38
                    Case 39
                        ErrMsg = "ディスクがいっぱいです。 "
                    Case 1210
                        ErrMsg = "指定されたコンピュータ名の形式が無効です。 "

                End Select
        End Select
        ' The result is the number, a colon and the text, with xMsg on a new line when given.
        ' Example: 53 with a file name gives "53:" plus the not-found text, a CRLF, then the name.
        If xMsg = "" Then
            ErrMsg = STrim(xErrNum) & ":" & ErrMsg

        Else
            ErrMsg = STrim(xErrNum) & ":" & ErrMsg & vbCrLf & xMsg

        End If
        Return ErrMsg
    End Function

    '********************************************************************************
    '関数名: OutputSilk
    '機能：  List内容をSYLK形式で書き出す
    '引数：
    ' xList                    出力対象コントロール
    ' xWidth                   列幅（|区切り）
    ' xFormat                  フォーマット文字列（|区切り）
    ' xFileName                出力先ファイル名
    ' xHeaderOutFlag           出力ヘッダがある場合True
    '戻り値：  Nothing
    '********************************************************************************
    Public Function OutputSilk(ByRef xList As ListView, ByRef xWidth As String, ByRef xFormat As String, ByRef xFileName As String, Optional ByRef xHeaderOutFlag As Boolean = False, Optional ByRef xStartCol As Short = 1, Optional ByRef xEndCol As Short = -1) As Object
        Dim StrLine As String                           '書き込み文字列行
        Dim f As Short                                  'ファイル番号
        Dim i As Integer                                '行カウンタ
        Dim j As Short                                  'カラムカウンタ
        Dim shCounter As Integer                        '要素番号カウンタ
        Dim sVal As String                              '処理中値
        Dim flgRet As Boolean                           '戻り値格納フラグ
        Dim x_end_col As Short                          '最終カラム数


        If xEndCol = -1 Then x_end_col = xList.Columns.Count Else x_end_col = xEndCol
        f = FreeFile()
        On Error GoTo ThrowError

        ' OpenMode.Output replaces any existing file.
        FileOpen(f, xFileName, OpenMode.Output)

        ' Each line is a SYLK record: an ID record first, then P records for number formats, F
        ' records for formatting and cell position, C records for cell contents, and E to end the
        ' file.
        StrLine = "ID;PLanviRex"
        PrintLine(f, StrLine)
        StrLine = "P;PGeneral"
        PrintLine(f, StrLine)
        shCounter = 1
        Do While True                           'フォーマットを順に出力する

            ' One "P;P" format record for each "|"-separated part of xFormat, in order, until
            ' DevideString reports no further part.
            sVal = DevideString(xFormat, shCounter, flgRet, "|")
            If flgRet = False Then Exit Do              '要素がなくなるまで
            StrLine = "P;P" & sVal
            PrintLine(f, StrLine)
            shCounter = shCounter + 1

        Loop

        shCounter = 1
        Do While True                           '列幅を順に出力する

            ' Column width records: xWidth "10|20" gives "F;W1 1 10" and "F;W2 2 20". The line is
            ' built before the check but printed only when that part exists.
            StrLine = "F;W" & STrim(shCounter) & " " & STrim(shCounter) & " " & DevideString(xWidth, shCounter, flgRet, "|")
            If flgRet = False Then Exit Do  '要素がなくなるまで
            PrintLine(f, StrLine)
            shCounter = shCounter + 1

        Loop

        'ヘッダーを出力する
        StrLine = "F;Y1;X1"
        ' Header row 1. List column 0 gets no header cell, so X1 stays empty in that row.
        PrintLine(f, StrLine)
        ' List column j goes to sheet column X = j + 1, as in the data rows below.
        For j = 1 To (xList.Columns.Count - 1)
            StrLine = "F;P0;FG0C;X" & STrim(j + 1)
            PrintLine(f, StrLine)
            StrLine = "C;K" & """" & xList.Columns(j).Text & """"
            PrintLine(f, StrLine)
        Next

        ' Item i-1 goes to sheet row i+1, below the header.
        For i = 1 To xList.Items.Count
            '次行のセルを選択
            StrLine = "F;Y" & STrim(i + 1) & ";X1"
            PrintLine(f, StrLine)

            '１列目
            StrLine = "F;P" & STrim(1)
            ' The first column uses format 1, and its text is written without quotes, unlike the
            ' other cells.
            PrintLine(f, StrLine)
            StrLine = "C;K" & xList.Items(i - 1).Text
            PrintLine(f, StrLine)

            For j = 1 To (xList.Columns.Count - 1)
                'セルを選択する
                StrLine = "F;P" & STrim(j + 1) & ";FG0L;X" & STrim(j + 1)
                ' Column j+1 uses format j+1 with left alignment.
                PrintLine(f, StrLine)
                'データを書き込む
                StrLine = "C;K" & """" & xList.Items(i - 1).SubItems(j).Text & """"
                PrintLine(f, StrLine)
            Next
        Next

        ' The E record closes the SYLK data before the file is closed.
        StrLine = "E"
        PrintLine(f, StrLine)
        FileClose(f)
        Exit Function

ThrowError:
        ' Reports the error with the file name; both branches close the file.
        ReportError(GetErrorMsg(Err.Number, , xFileName))
        Select Case Err.Number
            Case 53                                                                             'ファイルが見つからない
                FileClose(f)
                Exit Function
            Case Else
                FileClose(f)                                                                    '書き込み中のエラーでもファイルを閉じる
        End Select

    End Function

    '********************************************************************************
    '関数名: GetProcessHandleFromName
    '機能：  プロセス名よりプロセスハンドルを取得する
    '引数:
    ' xName                    実行ファイル名
    ' xRetCode　　　　　　0-正常 else - エラーコード
    '戻り値:   プロセスハンドル
    '********************************************************************************
    Public Function GetProcessHandleFromName(ByRef xName As String, Optional ByRef xRetCode As Integer = 0) As Integer
        Dim cbNeeded As Integer                 'プロセスIDバッファ使用バイト数
        Dim rc As Integer                       '処理結果戻り値各種
        Dim dwlpdwPIDs(1024) As Integer          'プロセスID情報
        Dim hProcess As Integer                 'プロセスハンドル
        Dim StrFromName As String               '該当実行ファイル名格納用文字列
        Dim dwlpdwSize As Integer                 '処理モジュール格納サイズバッファ
        Dim hMod As Integer                                 '処理中モジュールへのハンドル
        Dim nPID As Short

        ' 0 means no process matched or the process list could not be read.
        GetProcessHandleFromName = 0                                    '該当がない場合0を返す
        ' The array holds 1025 slots, but only UBound*4 = 4096 bytes are offered, room for 1024
        ' IDs, which EnumProcesses writes in place from the first element; cbNeeded returns the
        ' bytes filled. cbNeeded/4 is the ID count, and the loop below starts at index 1, so entry
        ' 0 is not examined. Example: 800 bytes give 200 IDs and indexes 1 to 199 are checked.
        rc = EnumProcesses(dwlpdwPIDs(0), UBound(dwlpdwPIDs) * 4, cbNeeded)
        If rc = 0 Then
            GetProcessHandleFromName = 0
            ' Declare calls keep the last Win32 error, so LastDllError holds the EnumProcesses
            ' failure code.
            xRetCode = Err.LastDllError
            Exit Function

        Else

            '*** プロセスidリストを順に調べる
            For nPID = 1 To (cbNeeded / 4) - 1
                ' Query and VM-read rights are needed to read a module path, and the terminate
                ' right lets TerminateProcessFromName end the returned process. Processes that
                ' refuse them return 0 and are passed over without any error.
                hProcess = OpenProcess(PROCESS_QUERY_INFORMATION Or PROCESS_VM_READ Or PROCESS_TERMINATE, 0, dwlpdwPIDs(nPID))

                ' OpenProcess returns 0 when the process cannot be opened with these rights.
                If hProcess Then
                    ' The process's module list must be readable before its path is asked for; a
                    ' process that fails here is closed and skipped.
                    If EnumProcessModules(hProcess, hMod, 0, dwlpdwSize) <> 0 Then
                        '取得成功であり実行プロセス名を取り出す
                        StrFromName = New String(Chr(0), 1024)
                        ' The returned rc is the number of characters copied, so the next line
                        ' trims the buffer to the path.
                        rc = GetModuleFileNameEx(hProcess, hMod, StrFromName, Len(StrFromName))
                        StrFromName = Left(StrFromName, rc)

                        'プロセス名が検索名と一致した場合　該当するプロセスハンドルを返す
                        rc = InStr(1, StrFromName, xName, CompareMethod.Text)       '文字列がヒットした位置を返す
                        ' The test is a case-insensitive substring match on the full path, so
                        ' "pad.exe" matches "...\notepad.exe", and text that appears only in a
                        ' folder name also matches. The first match in ID order wins.
                        If rc <> 0 Then
                            ' The matching handle is returned still open, and the caller must
                            ' close it with CloseHandle, as TerminateProcessFromName does.
                            GetProcessHandleFromName = hProcess
                            Exit For
                        End If
                    End If
                    ' Handles of processes that do not match are closed here.
                    rc = CloseHandle(hProcess)
                End If

            Next

        End If

    End Function

    '********************************************************************************
    '関数名: TerminateProcessFromName
    '機能：  プロセス名よりプロセスを強制終了する
    '引数:  xName     実行ファイル名
    '       xRetCode  　戻り値用
    '戻り値:  TerminateProcess戻り値 または エラーコード
    '********************************************************************************
    Public Function TerminateProcessFromName(ByRef xName As String, Optional ByRef xRetCode As Integer = 0) As Integer
        Dim rc As Integer                                   '処理結果戻り値各種
        Dim hProcess As Integer                 'プロセスハンドル

        TerminateProcessFromName = 0
        ' An empty name returns 0 at once.
        If xName = "" Then Exit Function                        '検索条件がない場合はNOP

        hProcess = GetProcessHandleFromName(xName)
        If hProcess = 0 Then                                     'ハンドルが取り出せなかった場合　該当プロセスが存在しない
            ' When no process matched, the last Win32 error is returned and also copied to
            ' xRetCode.
            TerminateProcessFromName = Err.LastDllError
            xRetCode = TerminateProcessFromName
            Exit Function

        Else

            ' Exit code 0; TerminateProcess ends the process at once, without giving it a chance
            ' to save or clean up.
            rc = TerminateProcess(hProcess, 0)     'プロセス強制終了
            ' On failure the Win32 error code is returned instead of the API result.
            If rc = 0 Then
                TerminateProcessFromName = Err.LastDllError
            Else
                TerminateProcessFromName = rc
            End If
            Call CloseHandle(hProcess)             'GetProcessHandleFromNameが開いたハンドルを閉じる
        End If

    End Function

    '********************************************************************************
    '関数名: GetDLLErrorMessage
    '機能：  API関数使用時エラー発生時エラーメッセージを取得する
    '戻り値：   エラーメッセージ
    '********************************************************************************
    Public Function GetDLLErrorMessage(Optional ByRef dCode As Integer = -1) As String
        Dim sMsg As String = New String(Chr(0), 1024)           '戻り値格納バッファ
        Dim Retval As Integer                                                           '戻り値
        Dim sADR As IntPtr = 0                                               '格納アドレス
        Dim mode As Integer = FORMAT_MESSAGE_FROM_SYSTEM Or FORMAT_MESSAGE_IGNORE_INSERTS       'エラー処理挙動指定
        Dim sLangID As Integer = Nothing                           '言語ID
        Dim sInsert As Integer = Nothing                           '挿入引数

        ' -1 means "use the last Win32 error", which the most recent Declare call saved.
        If dCode = -1 Then dCode = Err.LastDllError
        ' Language 0 lets the system choose. IGNORE_INSERTS leaves placeholders such as %1 as
        ' text. Retval is the number of characters written into the 1024-character buffer.
        Retval = FormatMessage(mode, sADR, dCode, sLangID, sMsg, 1024, sInsert)
        ' System texts usually end with a line break, which is kept before the code in
        ' parentheses. Example: code 5 gives the access-denied text followed by "(5) ".
        If Retval = 0 Then sMsg = "未定義のエラーです。" Else sMsg = Left(sMsg, Retval)
        GetDLLErrorMessage = sMsg & "(" & dCode & ") "


        ' In debug builds the message is also shown with ReportError.
        If bDebugFlag Then ReportError(GetDLLErrorMessage)

    End Function

    '********************************************************************************
    '関数名:  CloseWindowFromModuleName
    '機能：  モジュール名に該当するウインドウにWM_CLOSEを送る
    '引数:  xName            ファイル名
    '       xRetCode　　　　　0-正常 else - エラーコード
    '戻り値: 0
    '********************************************************************************
    Public Function CloseWindowFromModuleName(ByRef xName As String, Optional ByRef xRetCode As Integer = 0) As Integer
        Dim nHwnd As Integer                           '処理中ウインドウハンドル
        Dim rtn As Integer                                         '処理中間結果
        Dim reader As String                         '読み取り用ウインドウタイトル格納文字列
        Dim ncnt As Short                                            '読み出し数
        Dim hHwnd(1024) As Integer       'ハンドル格納用
        Dim reader2(1024) As String                         '読み取り用ウインドウタイトル格納配列
        Dim i As Short
        Dim dwPid As Integer   'プロセスID
        Dim sModName As String      'プロセス名

        CloseWindowFromModuleName = 0
        xRetCode = 0
        ' An empty name does nothing and returns 0.
        If xName = "" Then Exit Function                    '指定文字列なしだったらNOP

        ' GW_CHILD on the desktop gives the topmost top-level window, and GW_HWNDNEXT then walks
        ' down the z-order until it returns 0.
        nHwnd = GetWindow(GetDesktopWindow(), GW_CHILD)     'デスクトップ直下の最前面ウインドウのハンドルを取得する
        ncnt = 0
        Do While nHwnd
            ' Owned windows, such as dialogs, are left out.
            If GetWindow(nHwnd, GW_OWNER) = 0 Then                                                              'オーナーなし
                rtn = GetWindowTextLength(nHwnd)                          'ウィンドウのタイトル長を取得
                ' One extra character makes room for the terminating null.
                reader = New String(Chr(0), rtn + 1)                        'ウィンドウタイトル読み込み領域確保
                rtn = GetWindowText(nHwnd, reader, Len(reader))            'ウィンドウタイトルを取得
                ' Windows without a title are left out.
                If rtn > 0 Then
                    reader = Left(reader, rtn)                              '必要な部分のみ抽出する
                    ' The arrays hold at most 1025 windows.
                    hHwnd(ncnt) = nHwnd                           'ハンドルを配列に格納する
                    reader2(ncnt) = reader                                'タイトルを格納する
                    ncnt = ncnt + 1
                End If
            End If
            nHwnd = GetWindow(nHwnd, GW_HWNDNEXT)                   '次のウインドウのハンドルを取得する
        Loop

        '*** 実行プログラム名を利用して該当するウインドウを閉じる
        For i = 0 To ncnt - 1
            ' The module name is the executable file name from the process snapshot, matched as a
            ' case-insensitive substring. Every matching window receives WM_CLOSE, so all titled,
            ' unowned windows of matching programs are asked to close.
            sModName = GetModuleNameFromWindowHandle(hHwnd(i))
            rtn = GetWindowThreadProcessId(hHwnd(i), dwPid)
            rtn = InStr(1, sModName, xName, CompareMethod.Text)       '文字列がヒットした位置を返す
            ' PostMessage returns without waiting, so the function returns 0 whether or not the
            ' windows actually close.
            If rtn <> 0 Then rtn = PostMessage(hHwnd(i), WM_CLOSE, 0, 0)
        Next


    End Function

    '********************************************************************************
    '関数名:   GetModuleNameFromWindowHandle
    '機能：  ウインドウハンドルよりModule名を取得する
    '引数: hwnd    ウインドウハンドル
    '戻り値:  モジュール名
    '********************************************************************************
    Public Function GetModuleNameFromWindowHandle(ByRef hwnd As Integer) As String
        Dim dProcessID As Integer      'プロセスID
        Dim hSnapShot As Integer       '取得したスナップショットハンドル値
        Dim di As PROCESSENTRY32       '取得したプロセス情報を格納する
        Dim RetVal As Integer
        Dim sRet As String

        ' GetWindowThreadProcessId returns the thread ID and writes the process ID into
        ' dProcessID; for an invalid window it returns 0.
        RetVal = GetWindowThreadProcessId(hwnd, dProcessID)         'ウインドウハンドルよりプロセスidを取得する
        GetModuleNameFromWindowHandle = ""
        sRet = ""
        If RetVal = -1 Then Exit Function     'ハンドルが見つからなかった
        ' Snapshot of all processes running at this moment.
        hSnapShot = CreateToolhelp32Snapshot(TH32CS_SNAPPROCESS, 0)            '実行中プロセスのスナップショットを取得する
        ' Size must be set before Process32First, which checks it.
        di.Size = Len(di)                                                '構造体のサイズを設定する
        RetVal = Process32First(hSnapShot, di)                           '先頭プロセスの情報を取得する

        ' Do...Loop While examines the first entry before asking for the next. If no entry
        ' matches, "" is returned.
        Do
            ' The snapshot entry holds the executable file name without its folder.
            If di.ProcessID = dProcessID Then
                'di.FileNameは文字列の後にNull文字がついているので取り除く
                sRet = Left(di.FileName, InStr(1, di.FileName, Chr(0)) - 1)
                Exit Do
            End If
        Loop While Process32Next(hSnapShot, di)                         '次のプロセス情報を取得する

        ' The snapshot handle is closed on every path that reaches this point.
        RetVal = CloseHandle(hSnapShot)

        Return sRet

    End Function

    '********************************************************************************
    '関数名:  GetComputerNameFromUNC
    '機能：　UNCパスよりコンピュータ名を取得する
    '引数:  xPath     UNC　パス
    '戻り値: コンピュータ名文字列
    '********************************************************************************
    Public Function GetComputerNameFromUNC(ByRef xPath As String) As String
        Dim sBuf As String       'バッファ文字列

        ' The leading "\\" is assumed, not checked. Example: "\\srv\share\x" gives "srv", and
        ' "\\srv" gives "srv".
        sBuf = Mid(xPath, 3)            '先頭2文字の\\を除く
        If InStr(sBuf, "\") = 0 Then Return sBuf      '\がない場合は残り全体
        Return Left(sBuf, (InStr(sBuf, "\") - 1))       '次の\の手前までを取り出す

    End Function

    '********************************************************************************
    '関数名: GetShareNameFromUNC
    '機能：  UNCパスよりシェア名を取得する
    '引数:  xPath     UNC　パス
    '戻り値: シェア名文字列
    '********************************************************************************
    Public Function GetShareNameFromUNC(ByRef xPath As String) As String
        Dim sBuf As String              'バッファ文字列

        GetShareNameFromUNC = ""
        ' A path shorter than 4 characters, or not starting with "\\", gives "".
        If Len(xPath) < 4 Then Exit Function

        If Left(xPath, 2) <> "\\" Then Exit Function        '先頭2文字が\\でない場合
        If InStr(3, xPath, "\") = 0 Then Exit Function      'コンピュータ名の後の\がない場合
        ' Example: "\\srv\share\x" gives "share\x" here, then "share" below; "\\srv\share" gives
        ' "share".
        sBuf = Mid(xPath, InStr(3, xPath, "\") + 1)         'コンピュータ名の後の\以降を取り出す

        If InStr(2, sBuf, "\") = 0 Then Return sBuf       '以降に\がない場合は残り全体
        Return Left(sBuf, (InStr(2, sBuf, "\") - 1))

    End Function

    '********************************************************************************
    '関数名:  CheckDriveS
    '機能：  パスに使用するドライブ（またはUNCの共有）にアクセスできるか否かを調べる
    '引数：   xPath         パス
    '        Optional xErrMsg 　　　エラーメッセージ
    '戻り値：   アクセスできる場合True
    '********************************************************************************
    Public Function CheckDriveS(ByRef xPath As String, Optional ByRef xErrMsg As String = "") As Boolean
        Dim sName As String                     'コンピュータ名
        Dim sShare As String                    'シェア名
        Dim sDrive As String                    'チェックするpath

        CheckDriveS = False
        ' Paths shorter than three characters return True without any check.
        If Len(xPath) < 3 Then Return True
        If Len(xPath) < 3 Then Exit Function
        ' For a UNC path only the \\server\share root is tested.
        If Left(xPath, 2) = "\\" Then                       'UNCの場合
            sName = GetComputerNameFromUNC(xPath)           'コンピュータ名切り出し
            sShare = GetShareNameFromUNC(xPath)             'シェア名切り出し
            sDrive = "\\" & sName & "\" & sShare              'UNCパス

        ElseIf Mid(xPath, 2, 2) = ":\" Then                     'ドライブ＋パスの場合
            ' Example: "C:\data\x" is tested as "C:\".
            sDrive = Left(xPath, 3)                         'ドライブ名のみ取り出し
        Else
            ' Relative paths and other forms return False.
            Exit Function                                   '上記二つのどちらでもなかった場合
        End If

        On Error GoTo Exception                           'エラートラップ登録

        ' ChDir serves as the access test; on success the process's current directory stays at
        ' that root.
        ChDir(sDrive)                                    'chdirの実行
        Return True
Exception:                                                   'chdir失敗
        ' The result stays False from the start; xErrMsg receives the VB error text together with
        ' the tested root.
        xErrMsg = GetErrorMsg(Err.Number, , sDrive)      'エラーコードをエラーメッセージにして返す

    End Function

    '********************************************************************************
    '関数名:  IsFileExists
    '機能：  指定ファイルが存在するか否か
    '引数:  xFileName      ファイル名
    '戻り値:  TRUE - ファイル存在　FALSE - ファイル不在
    'NOTE：  引数にワイルドカードを含まないこと
    '********************************************************************************
    Public Function IsFileExists(ByRef xFileName As String) As Boolean
        Dim f As Short      'ファイル番号

        IsFileExists = True

        f = FreeFile()
        On Error GoTo PostProc

        ' Opening for reading also fails for a file that exists but is locked or denied, and for a
        ' folder, so those give False too.
        FileOpen(f, xFileName, OpenMode.Input, OpenAccess.Read)
        FileClose(f)
        Return True

PostProc:
        Select Case Err.Number
            Case Else
                'ファイルが存在しないことを含めエラーの場合
                FileClose(f)
                ' Every error, not only file not found, ends here with False.
                Return False
        End Select

    End Function

    '********************************************************************************
    '関数名: IsZenkaku
    '機能：  指定された文字列に全角文字が含まれるか否か
    '引数:  sValue      チェック対象文字列
    '戻り値:  TRUE - 全角文字を含む　FALSE - その他
    '********************************************************************************
    Public Function IsZenkaku(ByVal sValue As String) As Boolean

        IsZenkaku = False

        '文字数とUTF-8でのバイト数を比較する
        If sValue = "" Then
            IsZenkaku = False
        Else
            ' UTF-8 uses one byte only for ASCII, so any non-ASCII character, not only full-width
            ' ones, makes the byte count exceed the length. Example: "abc" gives 3 and 3, so
            ' False; "aé" gives 2 and 3, so True.
            If Len(sValue) <> System.Text.Encoding.UTF8.GetByteCount(sValue) Then
                IsZenkaku = True
            Else
            End If
        End If

    End Function

    '********************************************************************************
    '関数名: IsValidMailAddress
    '機能：  指定されたStringがメールアドレスフォーマットとして正しいか否か
    '引数:  address     チェック対象文字列
    '戻り値:  TRUE - 正常　FALSE - 異常
    '********************************************************************************
    Public Function IsValidMailAddress(ByVal address As String) As Boolean

        If String.IsNullOrEmpty(address) Then Return False                                              'Null/Empty判定

        Try
            ' MailAddress also accepts forms with a display name and angle brackets, so those
            ' return True as well.
            Dim mail As New System.Net.Mail.MailAddress(address)                                                   'MailAddressクラスにデータをセットしてみて例外が発生しないか否か調べる
        Catch e As FormatException
            ' Only FormatException is caught; null and empty input were rejected above.
            Return False
        End Try
        Return True

    End Function

    '********************************************************************************
    '関数名: CreateShortFileNameLabel
    '機能：  ラベル表示用のファイル名を返す
    '引数:  xForm       処理対象フォーム
    ' xWidth      label幅
    ' xFilePath       処理対象ファイルのフルパス名
    '戻り値:  表示用ファイル名
    '********************************************************************************
    Public Function CreateShortFileNameLabel(ByRef xForm As Form, ByRef xWidth As Object, ByRef xFilePath As String) As String

        Return xFilePath

    End Function


    '********************************************************************************
    '関数名:      BelvoVan_PublicInitial
    '機能：  BelvoVan用統一的初期化ロジック
    '引数：  なし
    '戻り値：  なし
    '********************************************************************************
    Public Sub BelvoVan_PublicInitial()

        ' The debug flag is set first so that the later steps see it.
        PublicModule.bDebugFlag = PublicModule.CompiledCheck()
        Call PublicConst.SetAplRegRoot()
        ' InitRegistry must come before the steps after it, and before any registry helper is
        ' used, because it stores the keys they rely on.
        Call InitRegistry()                                 'レジストリキーの存在を確認する
        Call AppConditionApploval()                         'アプリケーション動作可能条件を満たしているか否かのチェック
        Call AppFirstStart()                                'アプリケーション初回起動時に実行する処理
        Call InitRegist(30)                                 'Registry自動初期化(30日間）

    End Sub

    '********************************************************************************
    '関数名: SetTabIndexAuto
    '機能：  コントロールのTabIndexを自動設定する
    '引数：  xForm      設定対象フォーム
    '戻り値：  設定数
    'NOTE: 上にあるほど、同じ高さでは左にあるほど小さい値が設定される
    '********************************************************************************
    Public Function SetTabIndexAuto(ByVal xForm As Control) As Integer
        Dim iRet As Integer = 0                                    '処理結果
        Dim c As Control                                            '処理対象コントロール
        Dim sort As New SortedList()                             'ソート用リスト
        Dim x As Integer

        For Each c In xForm.Controls
            Try
                If HasChildControls(c) Then             '子コントロールを持つ場合
                    ' Top and Left are zero-padded to 10 digits each, so sorting the keys as
                    ' strings gives top-to-bottom, then left-to-right order. Example: Top 8 and
                    ' Left 120 give "0000000008" followed by "0000000120".
                    sort.Add(c.Top.ToString.PadLeft(10, "0") & c.Left.ToString.PadLeft(10, "0"), c)      'ソートキーとコントロールを追加
                    ' A container gets an index among its siblings, and its children are numbered
                    ' from 0 within it, since TabIndex is relative to the parent; the return value
                    ' adds up the changes at every level.
                    iRet = iRet + SetTabIndexAuto(c)
                Else                                                    '子コントロールを持たない場合
                    ' Two controls at the same position make the same key. SortedList.Add then
                    ' throws, the catch skips the second control, and it keeps its old TabIndex.
                    sort.Add(c.Top.ToString.PadLeft(10, "0") & c.Left.ToString.PadLeft(10, "0"), c)      'ソートキーとコントロールを追加
                End If

            Catch e As Exception
                'ソートキーの重複等は無視する
            End Try
        Next

        ' Indexes 0 to n-1 follow the sorted order, and only controls whose index actually changed
        ' are counted.
        For x = 0 To sort.Count - 1                       'TabIndex再設定
            If CType(sort.GetByIndex(x), Control).TabIndex <> x Then
                CType(sort.GetByIndex(x), Control).TabIndex = x
                iRet = iRet + 1
            End If
        Next
        Return iRet

    End Function

    '********************************************************************************
    '関数名:      HasChildControls
    '機能：  子コントロールを持つコントロール（Panel、GroupBox、TabControl、UserControl)かを判定する
    '引数：  Ctrl　コントロール
    '戻り値：   TRUE-子コントロールを持つ  FALSE - 持たない
    '********************************************************************************
    Public Function HasChildControls(ByVal Ctrl As Control) As Boolean
        ' Subclasses also count, so TabPage, FlowLayoutPanel and TableLayoutPanel, which derive
        ' from Panel, return True.
        If (TypeOf Ctrl Is Panel) OrElse (TypeOf Ctrl Is GroupBox) OrElse (TypeOf Ctrl Is TabControl) OrElse (TypeOf Ctrl Is UserControl) Then Return True Else Return False

    End Function

    '********************************************************************************
    '関数名: GetAppDataDir
    '機能：  userのアプリケーションデータフォルダーのパスを返す
    '引数：
    '戻り値：  Userのアプリケーションデータフォルダーのパス
    '********************************************************************************
    Public Function GetAppDataDir() As String
        Dim appdataFile As String          'アプリケーションデータパス
        Dim appdataDir As String       'アプリケーションデータディレクトリ

        ' UserAppDataPath is the roaming application data folder for this company, product and
        ' version, created if absent. Cutting at the last backslash drops the version folder and
        ' keeps the trailing "\". Example: "...\<company>\<product>\<version>" gives
        ' "...\<company>\<product>\".
        appdataFile = System.Windows.Forms.Application.UserAppDataPath
        appdataDir = appdataFile.Substring(0, InStrRev(appdataFile, "\"))

        Return appdataDir

    End Function
End Module
