Option Strict Off
Option Explicit On

''' <summary>
''' Runs a registration check and trial gate for the application, keeping its state as registry
''' strings encoded by the reversible CvtStr/UnCvtStr pair. AppFirstStart records the install
''' timestamp once, AppConditionApploval makes the user accept the terms, and InitRegist then picks
''' a run mode and calls PribeZoCheckNkw. PribeZoSetRegist stores a new key and mail address, and
''' SetAppDataRegistry rewrites the cross-check entry and the filler entries. Each encoding key
''' comes from the minute and second fields of stored "yyyy/MM/dd HH:mm:ss" timestamps, so writers
''' and readers must pick the same timestamps in the same order. IsRegisted, sRegistedMail,
''' dProcessMode and dTestMode hold the result for the rest of the program.
''' </summary>
Module PublicNkw
'   For App Info Environment
    Public Const REG_KEY_COMMON As String = "CommonData"
    ''' <summary>
    ''' Entry holding the install timestamp. It is written once by AppFirstStart, and its minute and
    ''' second digits feed most of the encoding keys below.
    ''' </summary>
    Public Const REG_ENT_INSTALL_DATE As String = "InstallationDate"
    Public Const REG_ENT_INFOAPPROVAL_DATE As String = "ConditionApprovalDate"
    Public Const REG_ENT_INFOAPPROVAL_FLAG As String = "ConditionApprovalFlag"
'
    Public Const REG_ENT_REG_DATE As String = "RegistrationDate"
    '
    Public Const REG_KEY_APPDATA As String = "AppData"

    'Key for Nkw for Nkw issue
    Public Const REG_ENT_CVED_DATA1 As String = "AppData01"     'Dummy
    ''' <summary>
    ''' Holds the user key wrapped in NKW_PREFIX_STRING/NKW_SUFIX_STRING and encoded with a key
    ''' built from the registration time, the install seconds and a checksum of the mail address.
    ''' </summary>
    Public Const REG_ENT_CVED_NKW As String = "AppData02"       'NKW
    Public Const REG_ENT_CVED_DATA2 As String = "AppData03"     'Dummy
    Public Const REG_ENT_CVED_DATA3 As String = "AppData04"     'Dummy
    ''' <summary>
    ''' Holds "MI:" plus the mail address, encoded. Readers drop the first three characters after
    ''' decoding.
    ''' </summary>
    Public Const REG_ENT_CVED_MI As String = "AppData05"
    Public Const REG_ENT_CVED_DATA4 As String = "AppData06"     'Dummy
    ''' <summary>
    ''' Holds "DI:" plus the install, registration and approval timestamps joined together, encoded
    ''' with the approval timestamp's mm*100+ss. PribeZoCheckNkw rejects registration when it no
    ''' longer decodes to the current values.
    ''' </summary>
    Public Const REG_ENT_CVED_DI As String = "AppData07"
    Public Const REG_ENT_CVED_DATA5 As String = "AppData08"     'Dummy
    Public Const REG_ENT_CVED_DATA6 As String = "AppData09"     'Dummy
    Public Const REG_ENT_CVED_TE As String = "AppData10"        'Date for First State
    Public Const REG_ENT_CVED_DATA7 As String = "AppData11"     'Dummy
    ''' <summary>
    ''' Holds "3927880102PM:" plus the run mode, written by SetRegProcessMode.
    ''' </summary>
    Public Const REG_ENT_CVED_PM As String = "AppData12"        'Process Mode
    Public Const REG_ENT_CVED_DATA8 As String = "AppData13"     'Dummy
    Public Const REG_ENT_CVED_DATA9 As String = "AppData14"     'Dummy
    '
'   APP Events Handling Parameters
    Public Const APP_FREEWARE As Integer = -1
    Public Const APP_FREEWARE_WITH_NKW As Integer = 1
    Public Const APP_SHAREWARE_NO_LIMIT As Integer = 100
    Public Const APP_SHAREWARE_FUNC_BAN As Integer = 210        ' Option
    Public Const APP_SHAREWARE_FUNC_LIMIT As Integer = 220      ' Option
    Public Const APP_SHAREWARE_DATE_LIMIT_BAN As Integer = 310
    Public Const APP_SHAREWARE_DATE_FULL_BAN As Integer = 320
    Public Const APP_SHAREWARE_DATE_FULL_LIMIT As Integer = 330

    ''' <summary>
    ''' Run modes stored in dProcessMode. IsLimitMode counts the 210–250 band as limited, and
    ''' APP_RUN_MODE_LIMIT and APP_RUN_MODE_LIMIT_C share the value 230.
    ''' </summary>
    Public Const APP_RUN_MODE_AUTHOR As Integer = 777
    Public Const APP_RUN_MODE_ALPHA As Integer = 700
    Public Const APP_RUN_MODE_BETA As Integer = 600
    Public Const APP_RUN_MODE_FULL As Integer = 500
    Public Const APP_RUN_MODE_LIMIT As Integer = 230            ' 機能制限(参照のみ)
    Public Const APP_RUN_MODE_LIMIT_A As Integer = 250          ' 機能制限(Base年月日に使用)
    Public Const APP_RUN_MODE_LIMIT_B As Integer = 240          ' 機能制限(無料版)
    Public Const APP_RUN_MODE_LIMIT_C As Integer = 230          ' 機能制限(参照のみ)
    Public Const APP_RUN_MODE_LIMIT_D As Integer = 220          ' WEB版(未使用)
    Public Const APP_RUN_MODE_LIMIT_E As Integer = 210          ' Reserved
    Public Const APP_RUN_MODE_BAN As Integer = 100              ' No Use
    '
    Public Const TITLE_STRING_TRIAL As String = "   ■試用版■"
    '
'   For Application Edition Environment
    Public Const APP_TEST_VER_ALPHA As Integer = 700
    Public Const APP_TEST_VER_BETA As Integer = 600
    Public Const APP_TEST_VER_RELEASE As Integer = 500
'
    Public Const APP_EDITION_STR_AUTHOR As String = "(極)"
    Public Const APP_EDITION_STR_AUTHOR_TEST As String = "(極-Test)"
    Public Const APP_EDITION_STR_ALPHA As String = "α版"
    Public Const APP_EDITION_STR_BETA As String = "β版"
    Public Const APP_EDITION_STR_RELEASE As String = ""
    Public Const REG_ENT_TEST_MODE As String = "TestMode"
'
    Public Const AUTHOR_MAIL As String = "&#5J[Bs.`ZTn+%?qWs"""
    Public Const PRIBEZO_HP_URL_1 As String = "https://software-home.example/view/products"
    Public Const PRIBEZO_HP_URL_2_TITLE As String = "Vectorダウンロードページ: "
    Public Const PRIBEZO_HP_URL_2 As String = "http://www.vector.co.jp"
    Public Const PRIBEZO_EMAIL As String = ""
    '
    Public Const DUMMY_DATE_STRING As String = "9999/99/99 99:99:99"
    ' Make Sure here that It"s default number for RegNumer NOT to Regist
    ' Use not 3 Byte Code for a part of NKW to reduce it's Trial Analysis.
    Public Const NKW_PREFIX_STRING  As String = "F77F"              ' Prefix
    Public Const NKW_SUFIX_STRING   As String = "F33F"              ' Suffix
    '
    Public IsRegisted As Boolean = False
    '
    Public sRegistedMail As String = ""
    '
    Public dProcessMode As Integer = APP_SHAREWARE_NO_LIMIT
    Public dTestMode As Boolean = False
    '
    Public Function PribeZoCheckNkw() As Boolean
        Dim ReturnCode As Boolean = False

        Dim wCnv1 As String = ""
        Dim wCnv2 As String = ""
        Dim wInstallDate As String = ""
        Dim wRegDate As String = ""
        Dim wText As String = ""
        Dim wMailString As String = ""
        Dim wKey As Long = 0
        Dim wParam As Long = 0

        IsRegisted = False
        '
        wText = GetRegString2(REG_ENT_INFOAPPROVAL_DATE, REG_KEY_COMMON)
        wInstallDate = GetRegString2(REG_ENT_INSTALL_DATE, REG_KEY_COMMON)
        wRegDate = GetRegString2(REG_ENT_REG_DATE, REG_KEY_COMMON)
        If wText = "" Or wInstallDate = "" Or wRegDate = "" Then
            GoTo Exit_Point
        End If

        ' Minute and second fields of "yyyy/MM/dd HH:mm:ss" sit at positions 15–16 and 18–19, so a
        ' timestamp ending 12:34:56 gives 34*100+56 = 3456.
        wKey = Val(Mid(wText, 15, 2)) * 100 + Val(Right(wText, 2))
        ' A changed install, registration or approval timestamp makes this decode differ, and
        ' registration is rejected.
        If UnCvtStr(GetRegString2(REG_ENT_CVED_DI, REG_KEY_APPDATA), wKey) = "DI:" & wInstallDate & wRegDate & wText Then
        Else
            GoTo Exit_Point
        End If

        ' This key must match the one PribeZoSetRegist used for MI: install minutes*100 plus
        ' registration seconds.
        wKey = Val(Mid(wInstallDate, 15, 2)) * 100 + Val(Right(wRegDate, 2))
        'Get eMail address from regist data
        wMailString = Mid(UnCvtStr(GetRegString2(REG_ENT_CVED_MI, REG_KEY_APPDATA), wKey), 4)
        ' Mixes the mail address into the NKW key. A different stored address gives a different
        ' key, and the NKW entry no longer decodes correctly.
        wParam = CreateParamFromString(wMailString) + 17
        ' Registration mm*100+ss, plus install seconds, plus the mail checksum. This is the same
        ' sum PribeZoSetRegist builds from its current time.
        wKey = Val(Mid(wRegDate, 15, 2)) * 100 + Val(Right(wRegDate, 2))
        wKey = wKey + Val(Right(wInstallDate, 2))
        wKey = wKey + wParam
        wCnv1 = GetRegString2(REG_ENT_CVED_NKW, REG_KEY_APPDATA)
        'Code Nkw Itself.
        wCnv2 = CvtStr(UnCvtStr("MDJ_d>/;LCz!#)17NAG`", 14), wKey)
        If wCnv1 = wCnv2 Then
            ReturnCode = True
            IsRegisted = True
            sRegistedMail = wMailString
        Else
            'The following method includes Private(Vector) Nkw Codeing Judgement

            'Decode registed data
            Dim wDecodedText As String = UnCvtStr(wCnv1, wKey)
            '
            'Extract Nkw
            Dim wNkw As String = Left(wDecodedText, Len("`j$LdQUt9C"))
            ' Compares the leading ten characters after encoding them with the default parameter,
            ' rather than comparing them in plain form.
            Dim wEncodedNkw As String = CvtStr(wNkw, 14)
            '
            'Extract Connected Data
            Dim wEncodedParamString As String = Mid(wDecodedText, Len("`j$LdQUt9C") + 1, 6)
            '
            If wEncodedNkw = "`j$LdQUt9C" Then
                'Code Nkw with Connected Data(One Part)
                If IsNumeric(wEncodedParamString) = False Or Val(wEncodedParamString) >= 500000 Or Val(wEncodedParamString) < 100003 Then
                    'Error Exit
                    GoTo Exit_Point
                End If
                ' Checksum on the six digits: the first and last digits read as a two-digit
                ' number, minus 13, must equal the sum of the four middle digits. For example,
                ' "123456" gives 16-13 = 3 against 2+3+4+5 = 14, so it fails.
                Dim STempCheckKey As Integer = CInt(Val(Mid(wEncodedParamString, 1, 1) & Mid(wEncodedParamString, 6, 1)) - 13)
                Dim STempSumKey As Integer = CInt(Val(Mid(wEncodedParamString, 2, 1)) + Val(Mid(wEncodedParamString, 3, 1)) + _
                                                  Val(Mid(wEncodedParamString, 4, 1)) + Val(Mid(wEncodedParamString, 5, 1)))
                If STempCheckKey = STempSumKey Then
                    ReturnCode = True
                    IsRegisted = True
                    sRegistedMail = wMailString
                End If
            End If
        End If
' Every failure path lands here with ReturnCode still False and IsRegisted already cleared.
Exit_Point:

        Return ReturnCode

    End Function
    ''' <summary>
    ''' Accepts a key and mail address when not yet registered. It then writes the registration
    ''' timestamp, the encoded MI entry and the NKW entry, and finally refreshes the DI and filler
    ''' entries through SetAppDataRegistry. It returns False on empty input, when already
    ''' registered, or when the key matches neither accepted form.
    ''' </summary>
    Public Function PribeZoSetRegist(Optional ByVal xNkw As String = "", Optional ByVal xMailAddress As String = "") As Boolean
        '
        Dim SReturnCode As Boolean = False
        '
        If IsRegisted Then
            GoTo exit_point
        End If
        '
        If xNkw = "" Then
            GoTo exit_point
        End If
        If xMailAddress = "" Then
            GoTo exit_point
        End If

        'Code Nkw itself as one Part of Nkw only
        'Data Prepare
        Dim wNkw As String = NKW_PREFIX_STRING & xNkw & NKW_SUFIX_STRING
        '
        'Code Nkw as part of One Pec Nkw
        'Extract Nkw
        Dim wNkwHead As String = Left(wNkw, Len("`j$LdQUt9C"))
        ' The key is accepted in two forms: a prefixed key whose six-digit part passes the
        ' checksum, or the fixed full key compared after encoding.
        Dim bIsPart2Nkw As Boolean
        '1.録は２つのタイプを受け入れる。(3Byte Code and Decorated One)
        'Check Length,Decoded Prefix,Trivial Process.
        If CvtStr(wNkwHead, 14) <> "`j$LdQUt9C" Then
            'Pre Decoded Prefix not found
            bIsPart2Nkw = False
        Else
            'And Check Byte Code Itself
            Dim SNkwPart2 As String = Mid(wNkw, Len("`j$LdQUt9C") + 1, 6)
            If IsNumeric(SNkwPart2) = False Or Val(SNkwPart2) >= 500000 Or Val(SNkwPart2) < 100003 Then
                'Error Exit
                bIsPart2Nkw = False
            End If
            ' Same digit checksum as in PribeZoCheckNkw, applied to the six characters after the
            ' prefix-length head.
            Dim STempCheckKey As Integer = CInt(Val(Mid(SNkwPart2, 1, 1) & Mid(SNkwPart2, 6, 1)) - 13)
            Dim STempSumKey As Integer = CInt(Val(Mid(SNkwPart2, 2, 1)) + Val(Mid(SNkwPart2, 3, 1)) + _
                                              Val(Mid(SNkwPart2, 4, 1)) + Val(Mid(SNkwPart2, 5, 1)))
            If STempCheckKey = STempSumKey Then
                bIsPart2Nkw = True
            Else
                bIsPart2Nkw = False
            End If
        End If
        ' Falls back to comparing the whole wrapped key, encoded with the default parameter,
        ' against the fixed encoded full key.
        If Not bIsPart2Nkw Then
            'Code Nkw itself
            If CvtStr(wNkw, 14) = "MDJ_d>/;LCz!#)17NAG`" Then
                bIsPart2Nkw = True
            End If
        End If
        If Not bIsPart2Nkw Then
            Exit Function
        Else
            '2.録が重複してないことを確認(外部にて実施)
            Dim SCurrentDate As String = ""
            Dim SInstallDate As String = ""
            Dim SInfoApprovalDate As String = ""
            Dim llkey As Long = 0
            Dim llParam As Long = 0
            ' Registration state is set before the entries are written. SetAppDataRegistry relies
            ' on IsRegisted being True so that it does not overwrite MI and NKW with trial data.
            SReturnCode = True
            IsRegisted = True
            SInfoApprovalDate = GetRegString2(REG_ENT_INFOAPPROVAL_DATE, REG_KEY_COMMON)
            SInstallDate = GetRegString2(REG_ENT_INSTALL_DATE, REG_KEY_COMMON)
            ' The current time becomes the registration timestamp. Its minutes and seconds key the
            ' MI and NKW entries, so it must be stored before SetAppDataRegistry reads it back.
            SCurrentDate = Format(Now, "yyyy/MM/dd HH:mm:ss")
            '登録する
            SetRegString2(REG_ENT_REG_DATE, SCurrentDate, REG_KEY_COMMON)
            '
            llkey = Val(Mid(SInstallDate, 15, 2)) * 100 + Val(Right(SCurrentDate, 2))
            ' Key is install minutes*100 plus registration seconds, the same formula
            ' PribeZoCheckNkw uses to decode MI.
            SetRegString2(REG_ENT_CVED_MI, CvtStr("MI:" & xMailAddress, llkey), REG_KEY_APPDATA)
            sRegistedMail = xMailAddress
            llParam = CreateParamFromString(xMailAddress) + 17
            '
            '登録Nkw生成(コード化)
            llkey = Val(Mid(SCurrentDate, 15, 2)) * 100 + Val(Right(SCurrentDate, 2))
            llkey = llkey + Val(Right(SInstallDate, 2))
            llkey = llkey + llParam
            ' Stores the wrapped key itself, which is why PribeZoCheckNkw's fallback path decodes
            ' it and inspects the prefix head and the digits.
            SetRegString2(REG_ENT_CVED_NKW, CvtStr(NKW_PREFIX_STRING & xNkw & NKW_SUFIX_STRING, llkey), REG_KEY_APPDATA)
            '
            SetAppDataRegistry()
        End If
exit_point:
        Return SReturnCode
    End Function
    '
    Private Sub SetAppDataRegistry()

        ' Rewrites the DI cross-check from the current stored timestamps. When unregistered it
        ' also writes trial MI and NKW entries, and in every case it writes nine filler entries,
        ' each encoded with a different key offset.
        Dim SCurrentDate As String
        Dim SInstallDate As String
        Dim SInfoApprovalDate As String
        Dim lKey As Long
        ' Get Common Registry
        SInfoApprovalDate = GetRegString2(REG_ENT_INFOAPPROVAL_DATE, REG_KEY_COMMON)
        SInstallDate = GetRegString2(REG_ENT_INSTALL_DATE, REG_KEY_COMMON)
        SCurrentDate = GetRegString2(REG_ENT_REG_DATE, REG_KEY_COMMON)
        ' Missing timestamps are replaced by DUMMY_DATE_STRING, so the key derivation below always
        ' sees numeric fields.
        If SInfoApprovalDate = "" Then
            SInfoApprovalDate = DUMMY_DATE_STRING
        End If
        If SInstallDate = "" Then
            SInstallDate = DUMMY_DATE_STRING
        End If
        If SCurrentDate = "" Then
            SCurrentDate = DUMMY_DATE_STRING
        End If
        ' Set into Registry
        lKey = Val(Mid(SInfoApprovalDate, 15, 2)) * 100 + Val(Right(SInfoApprovalDate, 2))
        ' This must run after any change to the install, registration or approval timestamp.
        ' Otherwise the DI check in PribeZoCheckNkw fails.
        SetRegString2(REG_ENT_CVED_DI, CvtStr("DI:" & SInstallDate & SCurrentDate & SInfoApprovalDate, lKey), REG_KEY_APPDATA)
        If IsRegisted = False Then
            'Data for "Trial Only"
            lKey = Val(Mid(SInstallDate, 15, 2)) * 100 + Val(Right(SCurrentDate, 2))
            SetRegString2(REG_ENT_CVED_MI, CvtStr("MI:xxfdaskkicjjj4kjfgcom", 1), REG_KEY_APPDATA)
            '登録日が重複してないことを確認(外部にて実施)
            'Trial NKW生成(コード化)
            lKey = Val(Mid(SCurrentDate, 15, 2)) * 100 + Val(Right(SCurrentDate, 2))
            lKey = lKey + Val(Right(SInstallDate, 2))
            SetRegString2(REG_ENT_CVED_NKW, CvtStr("kht9:_ffg9", lKey), REG_KEY_APPDATA)
        End If
        ' lKey here is the approval-timestamp key when registered, or the registration-timestamp
        ' key from the trial branch, with offsets 1 to 9 per entry.
        SetRegString2(REG_ENT_CVED_DATA1, CvtStr("18_32d_870E_AfD4&75F_64", lKey + 1), REG_KEY_APPDATA)
        SetRegString2(REG_ENT_CVED_DATA2, CvtStr("AA:4F:30", lKey + 2), REG_KEY_APPDATA)
        SetRegString2(REG_ENT_CVED_DATA3, CvtStr("AF32d:12:EDA2:83AEC:34:1A:0F:235:97:812DE0", lKey + 3), REG_KEY_APPDATA)
        SetRegString2(REG_ENT_CVED_DATA4, CvtStr("55:76:KJMELA(EM+KEJYH)SE:77", lKey + 4), REG_KEY_APPDATA)
        SetRegString2(REG_ENT_CVED_DATA5, CvtStr("ecue88_dde se??/12", lKey + 5), REG_KEY_APPDATA)
        SetRegString2(REG_ENT_CVED_DATA6, CvtStr("986230059766528401184684", lKey + 6), REG_KEY_APPDATA)
        SetRegString2(REG_ENT_CVED_DATA7, CvtStr("A7938FA00002456D8C01D", lKey + 7), REG_KEY_APPDATA)
        SetRegString2(REG_ENT_CVED_DATA8, CvtStr("::::78:23::44::00", lKey + 8), REG_KEY_APPDATA)
        SetRegString2(REG_ENT_CVED_DATA9, CvtStr("DD7B1D", lKey + 9), REG_KEY_APPDATA)

    End Sub
    '
    Public Sub SetRegProcessMode(ByVal xMode As Integer)
        '
        dProcessMode = xMode
        ' Stores the run mode in memory and in the registry. The registry copy is keyed by install
        ' seconds*10 plus day plus hour, so a timestamp with day 05, hour 12 and seconds 30 gives
        ' 300+5+12 = 317.
        Dim wInstallDate As String = ""
        Dim lKey As Long = 0
        'Make Dynamic NW PIN
        wInstallDate = GetRegString2(REG_ENT_INSTALL_DATE, REG_KEY_COMMON)
        lKey = Val(Right(wInstallDate, 2)) * 10 + Val(Mid(wInstallDate, 9, 2)) + Val(Mid(wInstallDate, 12, 2))
        SetRegString2(REG_ENT_CVED_PM, CvtStr("3927880102" & "PM:" & STrim(xMode), lKey), REG_KEY_APPDATA)

    End Sub
    ''' <summary>
    ''' Sums the character codes of the string, adding the length first when IsZenkaku reports wide
    ''' characters, and keeps the result below 1000. For example, "ab" gives 97+98 = 195, and
    ''' callers add 17, giving 212.
    ''' </summary>
    Private Function CreateParamFromString(ByVal xStr As Object) As Long
        Dim Ii As Integer
        CreateParamFromString = 0
        If IsZenkaku(xStr) Then
            CreateParamFromString = Len(xStr)
        End If
        For Ii = 0 To xStr.Length - 1
            CreateParamFromString += Asc(xStr(Ii))
        Next Ii
        CreateParamFromString = CreateParamFromString Mod 1000
    End Function
    '
    Public Function CvtStr(ByVal xNkw As String, Optional ByVal xParam As Long = 14) As String
        '
        Dim ii As Long
        Dim llCode As Long
        Dim sKenKey As String = ""
        Dim llConvCode As Long
        '
        CvtStr = ""
        '
        If xNkw = "" Then
            Exit Function
        End If
        '
        'Check Parameter
        If IsZenkaku(xNkw) Then
            MsgInformation("パスワードに全角文字は使用できません。")
            Exit Function
        End If
        ' Folds the caller's key into the range 3–29. For example, a one-character string with
        ' xParam 14 gives ((14+17) Mod 27)+3 = 7.
        xParam = ((xParam + Len(xNkw) * 17) Mod 27) + 3
        For ii = 1 To Len(xNkw)
            llCode = Asc(Mid(xNkw, ii, 1))
            ' Codes 32–126 map back into 32–126. With parameter 7, "A" (65) becomes (34+7) Mod
            ' 95+32 = 73, which is "I".
            llConvCode = ((llCode - 31) + (ii * xParam)) Mod 95 + 32
            sKenKey = sKenKey & Chr(llConvCode)
        Next
        CvtStr = sKenKey
        '
    End Function
    ''' <summary>
    ''' Inverse of CvtStr. The length is unchanged, so the same xParam gives the same derived
    ''' parameter, and each shift is subtracted.
    ''' </summary>
    Public Function UnCvtStr(ByVal xConvedStr As String, Optional ByVal xParam As Long = 14) As String
        '
        Dim ii As Long
        Dim llCode As Long
        Dim sKenKey As String = ""
        Dim llConvCode As Long
        '
        UnCvtStr = ""
        '
        If xConvedStr = "" Then
            Exit Function
        End If
        xParam = ((xParam + Len(xConvedStr) * 17) Mod 27) + 3
        For ii = 1 To Len(xConvedStr)
            llCode = Asc(Mid(xConvedStr, ii, 1))
            ' Adding 9500 keeps the dividend non-negative, because VB's Mod takes the sign of the
            ' dividend; this holds while position times parameter stays under 9500. For example,
            ' "I" (73) with parameter 7 gives (40-7+9500) Mod 95+32 = 65, which is "A".
            llConvCode = ((llCode - 33) - (ii * xParam) + 9500) Mod 95 + 32
            sKenKey = sKenKey + Chr(llConvCode)
        Next
        UnCvtStr = sKenKey

    End Function
    ''' <summary>
    ''' Runs only when no install timestamp exists yet. It records the current time as the install
    ''' date, stores a TE entry with the dummy date, and builds the initial DI and trial entries.
    ''' </summary>
    Public Sub AppFirstStart()
        If GetRegString2(REG_ENT_INSTALL_DATE, REG_KEY_COMMON) <> "" Then Return
        '
        Dim tx As Date
        Dim sWork As String
        Dim llKey As Long
        Dim wDateStringDummy As String = "9999/99/99 99:99:99"
        '
        tx = Now
        sWork = Format(tx, "yyyy/MM/dd HH:mm:ss")
        'Set Init Infomation
        SetRegString2(REG_ENT_INSTALL_DATE, sWork, REG_KEY_COMMON)
        '
        Dim bMode As Boolean = False
        '
        llKey = Val(Mid(sWork, 15, 2)) * 100 + Val(Right(sWork, 2)) + Val(Mid(sWork, 6, 2))
        'Record Dummy First State Run Date
        SetRegString2(REG_ENT_CVED_TE, CvtStr("TE:" & wDateStringDummy, llKey), REG_KEY_APPDATA)
        '
        SetAppDataRegistry()
        '
    End Sub
    '
    Public Sub AppConditionApploval()
        '「利用条件に同意」していなければform表示
        If GetRegString2(REG_ENT_INFOAPPROVAL_DATE, REG_KEY_COMMON) = "" _
            Or GetRegDword2(REG_ENT_INFOAPPROVAL_FLAG, REG_KEY_COMMON) = 0 Then

            ' Any result other than OK terminates the process immediately through End.
            If frmPublicInfo.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                End
            End If
        End If
    End Sub
    '
    Public Function InitRegist(Optional ByRef xDate As Short = 30) As Boolean
        ' Check App Availability
        ' If Not Program Able to Start,Then This Function Will Call Terminate App
        Dim ReturnCode As Boolean = True    ' Return True if Possibe to Start
        Dim wText As String = ""
        Dim wText2 As String = ""
        Dim wDateLast As DateTime
        Dim wInstallDate As String = ""
        Dim bIsTestTimeOver As Boolean = False
        Dim wRegDate As String = ""
        Dim wInfoApprovalDate As String = ""
        Dim lKey As Long
        Dim wDiff As Long
        Dim wContinueMode As Boolean = False
        Dim vAnswer As System.Windows.Forms.DialogResult, frmHwkcNotice As frmPublicNotice
        Dim bIsNotFull As Boolean
'
        If IsAuthorMode() Then
            SetRegProcessMode(APP_RUN_MODE_AUTHOR)
        Else
            bIsNotFull = True
            SetRegProcessMode(APP_RUN_MODE_FULL)
        End If

        ' From Here Shareware App "Inspection"
'
        If PribeZoCheckNkw() Then
            GoTo exit_SetMode
        Else
            bIsNotFull = False
            frmHwkcNotice = New frmPublicNotice
            wContinueMode = False
            frmHwkcNotice.TxtNotice1.Text = My.Application.Info.ProductName
            ' The selector is the constant APP_SHAREWARE_FUNC_LIMIT, so the edition is fixed here.
            ' Changing that constant selects a different case and a different outcome.
            Select Case APP_SHAREWARE_FUNC_LIMIT
                Case APP_FREEWARE_WITH_NKW
                    frmHwkcNotice.TxtNotice1.Text = frmHwkcNotice.TxtNotice1.Text & " はフリーウェアですが、パスワードが必要です。"
                    frmHwkcNotice.TxtNotice2.Text = "ご利用いただく際は、登録キーを取得をお願いします。"
                Case APP_SHAREWARE_NO_LIMIT
                    frmHwkcNotice.TxtNotice1.Text = frmHwkcNotice.TxtNotice1.Text & " はシェアウェアです。"
                    frmHwkcNotice.TxtNotice2.Text = "継続的にご利用の場合は登録キーを取得して頂く必要があります。"
                Case APP_SHAREWARE_FUNC_BAN
                    frmHwkcNotice.TxtNotice1.Text = frmHwkcNotice.TxtNotice1.Text & " はシェアウェアです。"
                    frmHwkcNotice.TxtNotice2.Text = "ご利用いただくためには、登録キーを取得して頂く必要があります。"
                    ReturnCode = False
                Case APP_SHAREWARE_FUNC_LIMIT
                    '    "未登録の場合は機能に制限があります。全ての機能をご利用いただくためには、登録キーを取得して頂く必要があります。"
                    frmHwkcNotice.TxtNotice1.Text = frmHwkcNotice.TxtNotice1.Text & " はシェアウェアです。"
                    frmHwkcNotice.TxtNotice2.Text = "未登録の場合は機能に制限があります。全ての機能をご利用いただくためには、登録キーを取得して頂く必要があります。"
                    SetRegProcessMode(APP_RUN_MODE_LIMIT_C)
                Case APP_SHAREWARE_DATE_LIMIT_BAN
                    '    "試用期間を過ぎると、機能に制限がかかります。継続してご利用の場合は登録キーを取得して頂く必要があります。"
                    If bIsTestTimeOver Then
                        frmHwkcNotice.TxtNotice1.Text = frmHwkcNotice.TxtNotice1.Text & " はシェアウェアです。"
                        frmHwkcNotice.TxtNotice2.Text = STrim(10) & "日間は機能制限で試用することができますが、それ以降ご利用の場合は登録キーを取得して頂く必要があります。"
                        frmHwkcNotice.TxtNotice2.Text = frmHwkcNotice.TxtNotice2.Text & " (あと" & STrim(Int(wDiff / 24)) & "日" & STrim(wDiff Mod 24) & "時間)"
                        SetRegProcessMode(APP_RUN_MODE_LIMIT_C)
                    Else
                        frmHwkcNotice.TxtNotice1.Text = frmHwkcNotice.TxtNotice1.Text & " はシェアウェアです。"
                        frmHwkcNotice.TxtNotice2.Text = "試用期間が過ぎています。" & vbCr & vbLf & "ご利用の場合は登録キーを取得して頂く必要があります。"
                        ReturnCode = False
                    End If
                Case APP_SHAREWARE_DATE_FULL_BAN
                    '    "試用期間は全ての機能がご利用いただけますが、継続してご利用の場合は登録キーを取得して頂く必要があります。"
                    If bIsTestTimeOver Then
                        frmHwkcNotice.TxtNotice1.Text = frmHwkcNotice.TxtNotice1.Text & " はシェアウェアです。"
                        frmHwkcNotice.TxtNotice2.Text = STrim(10) & "日間は試用することができますが、それ以降ご利用の場合は登録キーを取得して頂く必要があります。"
                        frmHwkcNotice.TxtNotice2.Text = frmHwkcNotice.TxtNotice2.Text & " (あと" & STrim(Int(wDiff / 24)) & "日" & STrim(wDiff Mod 24) & "時間)"
                    Else
                        frmHwkcNotice.TxtNotice1.Text = frmHwkcNotice.TxtNotice1.Text & " はシェアウェアです。"
                        frmHwkcNotice.TxtNotice2.Text = "試用期間が過ぎています。" & vbCr & vbLf & "ご利用の場合は登録キーを取得して頂く必要があります。"
                        ReturnCode = False
                    End If
                Case APP_SHAREWARE_DATE_FULL_LIMIT
                    '    "試用期間は全ての機能がご利用いただけますが、継続ご利用の場合は登録キーを取得して頂く必要があります。試用期間が過ぎた後は、機能が制限されます。"
                    If bIsTestTimeOver Then
                        frmHwkcNotice.TxtNotice1.Text = frmHwkcNotice.TxtNotice1.Text & " はシェアウェアです。"
                        frmHwkcNotice.TxtNotice2.Text = STrim(10) & "日間は試用することができますが、継続的にご利用の場合は登録キーを取得して頂く必要があります。"
                        frmHwkcNotice.TxtNotice2.Text = frmHwkcNotice.TxtNotice2.Text & " (あと" & STrim(Int(wDiff / 24)) & "日" & STrim(wDiff Mod 24) & "時間)"
                    Else
                        frmHwkcNotice.TxtNotice1.Text = frmHwkcNotice.TxtNotice1.Text & " はシェアウェアです。"
                        frmHwkcNotice.TxtNotice2.Text = "試用期間が過ぎているため、一部の機能が制限されています。" & vbCr & vbLf & "ご利用の場合は登録キーを取得して頂く必要があります。"
                        SetRegProcessMode(APP_RUN_MODE_LIMIT_C)
                    End If
                Case Else
                    frmHwkcNotice.TxtNotice1.Text = frmHwkcNotice.TxtNotice1.Text & " は利用できません。"
                    frmHwkcNotice.TxtNotice2.Text = "(製品レベル未定義)"
                    ReturnCode = False
            End Select
            frmHwkcNotice.TxtNotice3.Text = "詳しくはご利用規約、およびご利用案内(Readme.txt)をご参照ください。"

            ' Only when startup must stop: the mode is reset and DeleteRegUserRun is called with
            ' "CalvoRo", before the dialog is shown with its OK button disabled.
            If ReturnCode = False Then
                'No Continue Run
                DeleteRegUserRun("CalvoRo")
                SetRegProcessMode(APP_SHAREWARE_NO_LIMIT)
            End If

            frmHwkcNotice.BtnOK.Enabled = ReturnCode
            vAnswer = frmHwkcNotice.ShowDialog()
            ' The program continues only when the dialog returns Yes. Any other result ends the
            ' process.
            If vAnswer <> System.Windows.Forms.DialogResult.Yes Then
                End
            End If

        End If
        '
exit_SetMode:
        Return ReturnCode
    End Function
    ''' <summary>
    ''' Reports dProcessMode through xLimitMode and returns True for modes from 210 to 250. For
    ''' example, 230 gives True, while 500 and 100 give False.
    ''' </summary>
    Public Function IsLimitMode(Optional ByRef xLimitMode As Object = 0) As Boolean
        '
        'check if application is registed in limited process mode
        xLimitMode = dProcessMode
        If dProcessMode >= APP_SHAREWARE_FUNC_BAN And dProcessMode <= APP_RUN_MODE_LIMIT_A And dProcessMode <> APP_SHAREWARE_NO_LIMIT Then
            IsLimitMode = True
        Else
            IsLimitMode = False
        End If
        '
    End Function
    '
    Private Function IsAuthorMode() As Boolean
        '
        Dim SinfoApprovalDate As String
        Dim SInstallDate As String
        Dim SCurrentDate As String
        Dim encodedtext As String
        Dim llKey As Long
        ' Get Common Registry
        SinfoApprovalDate = GetRegString2(REG_ENT_INFOAPPROVAL_DATE, REG_KEY_COMMON)
        SInstallDate = GetRegString2(REG_ENT_INSTALL_DATE, REG_KEY_COMMON)
        SCurrentDate = GetRegString2(REG_ENT_REG_DATE, REG_KEY_COMMON)
        If SinfoApprovalDate = "" Then
            SinfoApprovalDate = DUMMY_DATE_STRING
        End If
        If SInstallDate = "" Then
            SInstallDate = DUMMY_DATE_STRING
        End If
        If SCurrentDate = "" Then
            SCurrentDate = DUMMY_DATE_STRING
        End If
        If GetRegDword2(REG_ENT_TEST_MODE, "") Then
            IsAuthorMode = False
            dTestMode = True
        Else
            dTestMode = False
            ' Same key formula that PribeZoSetRegist used for MI, using the stored registration
            ' timestamp, or the dummy date when it is absent.
            llKey = Val(Mid(SInstallDate, 15, 2)) * 100 + Val(Right(SCurrentDate, 2))
            encodedtext = Mid(UnCvtStr(GetRegString2(REG_ENT_CVED_MI, REG_KEY_APPDATA), llKey), 4)
            encodedtext = CvtStr(encodedtext, 14)
            ' Find If Author Mode
            If encodedtext = AUTHOR_MAIL Then
                IsAuthorMode = True
            Else
                IsAuthorMode = False
            End If

        End If
    End Function


    '
End Module
