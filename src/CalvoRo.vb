''' <summary>
''' Holds shared settings for file locations and an editor, a native window-to-filename lookup, and
''' two launchable programs with their menu captions and options.
''' </summary>
Module CalvoRo

    Public xDataFileDir As String
    Public xConfigFilePath As String
    Public xListFilePath As String
    Public xLogFilePath As String
    Public xTextEditor As String

    Public Declare Function GetFileNameFromHwnd Lib "TsWndFunc.dll" (ByVal hwnd As Integer, ByVal lpszFileName As String, ByVal nSize As Integer) As Integer

    ''' <summary>
    ''' Each program comes as a caption, executable and argument triple; "&amp;" in a caption marks
    ''' the menu access key.
    ''' </summary>
    Public sTestPgm_1_txt As String = "TestDialog起動(&1)"
    Public sTestPgm_1 As String = "TestDialog.exe"
    Public sTestPgm_1_opt As String = ""

    Public sTestPgm_2_txt As String = "Listファイル参照(&2)"
    ''' <summary>
    ''' VB strings have no escape sequences, so this path keeps its doubled backslashes literally.
    ''' </summary>
    Public sTestPgm_2 As String = "C:\\Program Files (x86)\\sakura\\sakura.exe"
    Public sTestPgm_2_opt As String = " -R"

End Module
