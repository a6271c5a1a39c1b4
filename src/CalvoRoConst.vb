Option Strict Off
Option Explicit On

''' <summary>
''' Holds the program's shared constant values: the short application name, relative file names,
''' registry key and entry names for saved window and column sizes, Config.dat key names, zero-based
''' column indexes for the main and find lists, and the type codes and Japanese display labels for
''' recorded operations. Nothing here runs. Every value is a compile-time constant, and only
''' LOG_FILE_NAME is built from another constant.
''' </summary>
Module CalvoRoConst

    ''' <summary>
    ''' LOG_FILE_NAME appends ".log" to this value, giving "CalvoRo.log". REG_ROOT_APL repeats the
    ''' same text as its own literal with a trailing backslash, so changing this constant does not
    ''' change it.
    ''' </summary>
    Public Const APP_SHORT_NAME As String = "CalvoRo"

    '起動時登録処理定数
    Public Const REG_ROOT_APL As String = "CalvoRo\"

    '登録確認用定数
    Public Const APP_LICENSE_FILE As String = ".\License.txt"
    ''' <summary>
    ''' These ".\" paths resolve against the current working directory, which may differ from the
    ''' program's folder.
    ''' </summary>
    Public Const APP_README_FILE As String = ".\Readme.txt"
    ''' <summary>
    ''' Follows the same relative-path rule as the readme file above.
    ''' </summary>
    Public Const APP_HISTORY_FILE As String = ".\History.txt"

    Public Const NKW_STRING_FIXED As String = "MDJ_d>/;LCz!#)17NAG`"
    Public Const NKW_STRING_FIRST_HALF As String = "`j$LdQUt9C"
    Public Const APP_REGIST_LEVEL As Short = 220
    Public Const APP_REGIST_TRIAL_PERIOD As Integer = 10
    Public Const APP_TEST_VERSION As Integer = 500
    'ソフトキーボードスリープ用
    Public Const AGENT_PGM_FORM_NAME As String = "T'sFm-AutoOA PGM"
    ''' <summary>
    ''' Holds a bare file name with no folder part.
    ''' </summary>
    Public Const AGENT_PGM_NAME As String = "CalvoRoP.exe"

    ''' <summary>
    ''' Entry names under which the data file and program folders are stored.
    ''' </summary>
    Public Const REG_ENT_DATAFILE_DIR As String = "DataFileFolder"
    Public Const REG_ENT_PROGRAM_DIR As String = "PgmFileFolder"

    Public Const DEBUG_DIR As String = ""

    'Listファイル名
    Public Const LIST_FILE_NAME As String = "list.dat"

    'リストの読み込み上限
    Public Const LIMIT_MODE_LISTMAX As Integer = 1

    'Config.datファイル名
    Public Const CONFIG_FILE_NAME As String = "Config.dat"

    'ファイルオープン（Config.dat）情報部
    Public Const CONFIG_INTERVAL As String = "Interval"
    ''' <summary>
    ''' Each CONFIG_ name is a key inside Config.dat; renaming one stops existing files from being
    ''' read.
    ''' </summary>
    Public Const CONFIG_INTERVALB As String = "Interval_b"
    ''' <summary>
    ''' These are keys distinct from CONFIG_INTERVAL, because the "_b" and "_s" suffixes are part of
    ''' the key text.
    ''' </summary>
    Public Const CONFIG_INTERVALS As String = "Interval_s"
    Public Const CONFIG_LOG_LEVEL As String = "LogLevel"
    Public Const CONFIG_SOUND As String = "Sound"
    Public Const CONFIG_TEXT_EDITOR As String = "TextEditor"
    ''' <summary>
    ''' This is a value, not a key: the editor launched when no TextEditor entry is set.
    ''' </summary>
    Public Const CONFIG_DEFAULT_EDITOR As String = "notepad.exe"

    'Logファイル名
    Public Const LOG_FILE_NAME As String = Global.CalvoRo.CalvoRoConst.APP_SHORT_NAME & ".log"

    '-----------------------------------------------------------------------------------------------
    'レジストリデータキー関連定数
    '-----------------------------------------------------------------------------------------------
    'フォームキー名
    Public Const REG_KEY_MAIN_FORM As String = "MainForm"
    ''' <summary>
    ''' These entries are grouped under the REG_KEY_MAIN_FORM heading, alongside the per-column
    ''' width entries that follow.
    ''' </summary>
    Public Const REG_ENT_MAIN_WIDTH As String = "MainFormWidth"
    Public Const REG_ENT_MAIN_HEIGHT As String = "MainFormHeight"
    '画面サイズの幅を保持
    '20080625メインフォーム
    Public Const REG_ENT_LST_MAIN_W_00 As String = "MainLstHeadWidth00"
    ''' <summary>
    ''' There is one two-digit entry per main-list column index, 00 through 16, matching
    ''' LIST_MAIN_00_ID through LIST_MAIN_16_CLASSNAME. For example, MainLstHeadWidth07 lines up
    ''' with column index 7.
    ''' </summary>
    Public Const REG_ENT_LST_MAIN_W_01 As String = "MainLstHeadWidth01"
    Public Const REG_ENT_LST_MAIN_W_02 As String = "MainLstHeadWidth02"
    Public Const REG_ENT_LST_MAIN_W_03 As String = "MainLstHeadWidth03"
    Public Const REG_ENT_LST_MAIN_W_04 As String = "MainLstHeadWidth04"
    Public Const REG_ENT_LST_MAIN_W_05 As String = "MainLstHeadWidth05"
    Public Const REG_ENT_LST_MAIN_W_06 As String = "MainLstHeadWidth06"
    Public Const REG_ENT_LST_MAIN_W_07 As String = "MainLstHeadWidth07"
    Public Const REG_ENT_LST_MAIN_W_08 As String = "MainLstHeadWidth08"
    Public Const REG_ENT_LST_MAIN_W_09 As String = "MainLstHeadWidth09"
    Public Const REG_ENT_LST_MAIN_W_10 As String = "MainLstHeadWidth10"
    Public Const REG_ENT_LST_MAIN_W_11 As String = "MainLstHeadWidth11"
    Public Const REG_ENT_LST_MAIN_W_12 As String = "MainLstHeadWidth12"
    Public Const REG_ENT_LST_MAIN_W_13 As String = "MainLstHeadWidth13"
    Public Const REG_ENT_LST_MAIN_W_14 As String = "MainLstHeadWidth14"
    Public Const REG_ENT_LST_MAIN_W_15 As String = "MainLstHeadWidth15"
    Public Const REG_ENT_LST_MAIN_W_16 As String = "MainLstHeadWidth16"
    '検索フォーム
    Public Const REG_KEY_FIND_FORM As String = "FindForm"
    ''' <summary>
    ''' These are the find-form counterparts of the main form's width and height entries, grouped
    ''' under REG_KEY_FIND_FORM.
    ''' </summary>
    Public Const REG_ENT_FIND_WIDTH As String = "FindFormWidth"
    Public Const REG_ENT_FIND_HEIGHT As String = "FindFormHeight"
    ''' <summary>
    ''' Only columns 0 and 1 of the find list have a saved width entry.
    ''' </summary>
    Public Const REG_ENT_LST_FIND_W_0 As String = "FindLstHeadWidth00"
    Public Const REG_ENT_LST_FIND_W_1 As String = "FindLstHeadWidth01"
    '-----------------------------------------------------------------------------------------------

    '-----------------------------------------------------------------------------------------------
    'リストカラム定数
    '-----------------------------------------------------------------------------------------------
    'メインフォームのリスト
    Public Const LIST_MAIN_00_ID As Integer = 0
    ''' <summary>
    ''' The indexes run contiguously from 0, and LIST_MAIN_COUNT holds the last one. Adding a column
    ''' 17 would mean raising LIST_MAIN_COUNT to 17 and adding a MainLstHeadWidth17 entry to keep
    ''' the two sets aligned.
    ''' </summary>
    Public Const LIST_MAIN_01_TYPE As Integer = 1
    Public Const LIST_MAIN_02_FORMNAME As Integer = 2
    Public Const LIST_MAIN_03_CONTROL_ID As Integer = 3
    Public Const LIST_MAIN_04_CONTROL_LBL As Integer = 4
    Public Const LIST_MAIN_05_INPUT_VALUE As Integer = 5
    Public Const LIST_MAIN_06_ANGO As Integer = 6
    Public Const LIST_MAIN_07_APPNAME As Integer = 7
    Public Const LIST_MAIN_08_PGMPATH As Integer = 8
    Public Const LIST_MAIN_09_INID As Integer = 9
    Public Const LIST_MAIN_10_BFJOB As Integer = 10
    ''' <summary>
    ''' X and Y sit in adjacent columns 11 and 12.
    ''' </summary>
    Public Const LIST_MAIN_11_POS_X As Integer = 11
    Public Const LIST_MAIN_12_POS_Y As Integer = 12
    Public Const LIST_MAIN_13_OPERATION As Integer = 13
    ''' <summary>
    ''' In the main list the keyword column (14) comes before the type name (15) and class name
    ''' (16). The find list puts it after them.
    ''' </summary>
    Public Const LIST_MAIN_14_KEYWORD As Integer = 14
    Public Const LIST_MAIN_15_TYPENAME As Integer = 15
    Public Const LIST_MAIN_16_CLASSNAME As Integer = 16
    ''' <summary>
    ''' Equals the highest index, not the column count: 0 To LIST_MAIN_COUNT covers all 17 columns.
    ''' </summary>
    Public Const LIST_MAIN_COUNT As Integer = 16
    'コントロールリスト（検索画面）
    Public Const LIST_FIND_00_FORMNAME As Integer = 0
    ''' <summary>
    ''' Find-list indexes follow a different order from the main list. The form name is 0 here but 2
    ''' there, and the app name is 3 here but 7 there, so an index from one list cannot be used on
    ''' the other.
    ''' </summary>
    Public Const LIST_FIND_01_CONTROL_ID As Integer = 1
    Public Const LIST_FIND_02_CONTROL_LABEL As Integer = 2
    Public Const LIST_FIND_03_APPNAME As Integer = 3
    Public Const LIST_FIND_04_PGMPATH As Integer = 4
    Public Const LIST_FIND_05_POS_X As Integer = 5
    Public Const LIST_FIND_06_POS_Y As Integer = 6
    ''' <summary>
    ''' Type name 7, class name 8 and keyword 9 end the find list, so LIST_FIND_COUNT is 9.
    ''' </summary>
    Public Const LIST_FIND_07_TYPENAME As Integer = 7
    Public Const LIST_FIND_08_CLASS_NAME As Integer = 8
    Public Const LIST_FIND_09_KEYWORD As Integer = 9
    ''' <summary>
    ''' Also the highest index, so the find list has 10 columns, 0 to 9.
    ''' </summary>
    Public Const LIST_FIND_COUNT As Integer = 9

    '-----------------------------------------------------------------------------------------------

    '-----------------------------------------------------------------------------------------------
    '操作タイプ定数
    '-----------------------------------------------------------------------------------------------
    Public Const OBJ_TYPE_BTN As String = "btn"
    ''' <summary>
    ''' Each lowercase three-letter code pairs with the OBJ_NAME_ label that has the same suffix.
    ''' For example, "btn" pairs with ボタン (button) and "mse" with マウス (mouse).
    ''' </summary>
    Public Const OBJ_TYPE_TXT As String = "txt"
    Public Const OBJ_TYPE_KEY As String = "key"
    Public Const OBJ_TYPE_MSE As String = "mse"

    '-----------------------------------------------------------------------------------------------
    '操作対象定数
    '-----------------------------------------------------------------------------------------------
    Public Const OBJ_NAME_BTN As String = "ボタン"
    ''' <summary>
    ''' These are Japanese display labels for text, key and mouse operations. Matching against them
    ''' needs the exact characters, including full-width katakana.
    ''' </summary>
    Public Const OBJ_NAME_TXT As String = "テキスト"
    Public Const OBJ_NAME_KEY As String = "キー"
    Public Const OBJ_NAME_MSE As String = "マウス"
    ''' <summary>
    ''' Manual entries have no matching OBJ_TYPE_ code.
    ''' </summary>
    Public Const OBJ_NAME_HAND As String = "手動登録"
    '-----------------------------------------------------------------------------------------------
    '動作定数
    '-----------------------------------------------------------------------------------------------
    Public Const OPERATION_TYPE_00_BTN As String = "ボタン押下"
    ''' <summary>
    ''' Only two operation labels are defined: 00 for a button press and 01 for a mouse click.
    ''' </summary>
    Public Const OPERATION_TYPE_01_MSE As String = "マウスクリック"


    '-----------------------------------------------------------------------------------------------
End Module
