' Converts one field of an imported CSV row, chosen by its item index, and stores it in the
' reservation record gudtYoyaku(intLine). It checks the field with the form's date, time,
' code-list and master lookup helpers. A failed check never stops the import; it sets mintERR to 1
' and appends the item name and value to mstrErr. Per-item settings in gudt項目Data decide whether
' master checks run, and whether dependent fields are filled from a lookup or copied from another
' column. Those fills and the dish lookups read fields already in the record, so the order in
' which a row's columns are passed decides which value remains.
Option Explicit On
Imports cls共通処理
Imports [CLASS].clsSNAME

Partial Public Class mFrmH7832RS
    Inherits System.Windows.Forms.Form

#Region "CSV_Data_Set　項目振り分け"
    '/************************************************************************************************/
    '/* 関数名 CSV_Data_Set                                                                         */
    '/* 機能　 項目振り分け関数                                                                                                                    */
    '/************************************************************************************************/
    Private Function FncCSV_Data_Set(ByVal intLine As Integer, ByVal intXml As Integer, ByVal strData As String) As Boolean
        ' The result is set to True here and never changed, so callers learn about bad data only
        ' through mintERR and mstrErr. A field that CInt or CLng cannot convert throws instead of
        ' being recorded as an error. That includes a blank or non-numeric field, or a number too
        ' large for the target type. A Nothing strData fails on Trim.
        FncCSV_Data_Set = True
        ' intKEN_CD, strTANTO, intSYO_KIN and intNAI_KIN are output buffers handed to the lookup
        ' helpers by reference. They are reset on every call, so no looked-up value carries over
        ' from one column to the next.
        Dim intMaster_Check As Integer
        Dim intKEN_CD As Integer
        Dim intSYO_KIN As Integer
        Dim intNAI_KIN As Integer
        Dim strMsg As String = ""
        intMaster_Check = 0
        intKEN_CD = 0
        Dim strTANTO As String = ""
        intSYO_KIN = 0
        intNAI_KIN = 0

        ' Item definitions are read only for indexes below 90. For the error columns 90 and 91,
        ' strMsg stays empty and intMaster_Check stays 0.
        If intXml < 90 Then
            ' The trimmed item name becomes the label in every error entry this call writes. For
            ' example, a name X and a failing value 12 give the entry ,X(12).
            strMsg = gudt項目Data(intXml).strName.Trim
            ' An intMaster_Check of 1 turns on the checks that the Case branches wrap in If
            ' intMaster_Check = 1; any other value stores those items unchecked. The SEQ, C and D
            ' code-list, reception and departure date, F, AG and AH time, and AD and AF range
            ' checks run regardless.
            intMaster_Check = gudt項目Data(intXml).intCheck
        End If
        '/* データー格納 */
        With gudtYoyaku(intLine)
            ' Each call touches only the record at intLine, and the With block writes straight
            ' into that element. Indexes without a Case, such as 0, 1, 4 and 80 through 89, leave
            ' the record unchanged. Every branch stores the converted value before checking it, so
            ' a rejected value stays in the record alongside its error entry.
            Select Case intXml
                Case 2                                           'A:使用店舗
                    ' The store number is also read by the dish-code columns (39, 44, 49, 54, 59,
                    ' 64), which pass .gintTENPO to FncRyouri_Check and FncRyouri_Get. If this
                    ' column comes after them, their checks used whatever store value the record
                    ' held before.
                    .gintTENPO = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        If FncTenpo_Check(.gintTENPO) = False Then
                            .mintERR = 1
                            ' mstrErr grows by one comma-led entry per failure and is not cleared
                            ' here, so its text starts with a comma once any entry exists. mintERR
                            ' likewise stays 1 once set.
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintTENPO & ")"
                        End If
                    End If
                Case 3                                           'B:SEQ番号
                    ' SEQ is parsed as Long, and FncSEQ_Check runs whatever intMaster_Check holds.
                    .glngSEQ = CLng(strData.Trim)
                    If FncSEQ_Check(.glngSEQ) = False Then
                        .mintERR = 1
                        .mstrErr = .mstrErr & "," & strMsg & "(" & .glngSEQ & ")"
                    End If
                Case 5                                           'C:区分
                    .gintKUBN = CInt(strData.Trim)
                    ' The first argument of FncSName_Check selects the code list the value must
                    ' appear in. Columns C and D are checked even when intMaster_Check is 0,
                    ' unlike the other code-list columns J, U, W, X, Y, AE and BW.
                    If FncSName_Check(508, .gintKUBN) = False Then
                        .mintERR = 1
                        .mstrErr = .mstrErr & "," & strMsg & "(" & .gintKUBN & ")"
                    End If
                Case 6                                           'D:確定仮押さえ
                    .gintKAKUTEI = CInt(strData.Trim)
                    If FncSName_Check(509, .gintKAKUTEI) = False Then
                        .mintERR = 1
                        .mstrErr = .mstrErr & "," & strMsg & "(" & .gintKAKUTEI & ")"
                    End If
                Case 7                                           'E:受付日付
                    .gintR_DATE = CInt(strData.Trim)
                    ' Dates are held as integers and validated by FncDate_Check every time this
                    ' column is passed.
                    If FncDate_Check(.gintR_DATE) = False Then
                        .mintERR = 1
                        .mstrErr = .mstrErr & "," & strMsg & "(" & .gintR_DATE & ")"
                    End If
                Case 8                                           'F:受付時間
                    .gintRS_TIME = CInt(strData.Trim)
                    ' FncTime_Check validates the integer time. A valid column AG replaces this
                    ' value, see case 35.
                    If FncTime_Check(.gintRS_TIME) = False Then
                        .mintERR = 1
                        .mstrErr = .mstrErr & "," & strMsg & "(" & .gintRS_TIME & ")"
                    End If
                Case 9                                           'G:新／追加
                    ' Columns G and H are stored with no check; any value that converts to Integer
                    ' is accepted.
                    .gintBANGO = CInt(strData.Trim)
                Case 10                                          'H:客層
                    .gintKYAKU = CInt(strData.Trim)
                Case 11                                          'I:料金コード
                    ' glngRYOKOU is parsed as Long. It is looked up only when intMaster_Check is
                    ' 1, and only a value that passes FncRyokou_Check can fill the dependent
                    ' fields.
                    .glngRYOKOU = CLng(strData.Trim)
                    If intMaster_Check = 1 Then
                        If FncRyokou_Check(.glngRYOKOU) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .glngRYOKOU & ")"
                        Else
                            ' An intFlag of 0 on item 12 is the condition for taking gintKEN from
                            ' FncRyokou_Get instead of leaving it to column J.
                            If gudt項目Data(12).intFlag = 0 Then
                                ' intKEN_CD and strTANTO are shared outputs, and the second
                                ' FncRyokou_Get call repeats this same lookup. A lookup returning
                                ' False leaves the fields unchanged. A prefecture set here skips
                                ' the master 503 check that column J applies to its own value.
                                If FncRyokou_Get(.glngRYOKOU, intKEN_CD, strTANTO) = True Then .gintKEN = intKEN_CD
                            End If
                            If gudt項目Data(13).intFlag = 0 Then
                                If FncRyokou_Get(.glngRYOKOU, intKEN_CD, strTANTO) = True Then .gstrR_TANTO = strTANTO
                            End If
                        End If
                    End If
                Case 12                                          'J:県No
                    ' A value here overwrites any gintKEN filled by column I. It is checked
                    ' against list 503 only when intMaster_Check is 1.
                    .gintKEN = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        If FncSName_Check(503, .gintKEN) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintKEN & ")"
                        End If
                    End If
                Case 13                                          'K:料金担当
                    ' The trimmed text is stored as given; an empty field leaves an empty string.
                    .gstrR_TANTO = strData.Trim
                Case 14                                          'L:手配コード
                    ' Same pattern as glngRYOKOU: a value that passes FncTehai_Check can fill
                    ' gstrT_TANTO through FncTehai_Get when item 15's intFlag is 0.
                    .glngTEHAI = CLng(strData.Trim)
                    If intMaster_Check = 1 Then
                        If FncTehai_Check(.glngTEHAI) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .glngTEHAI & ")"
                        Else
                            If gudt項目Data(15).intFlag = 0 Then
                                ' FncTehai_Get has a single output, so strTANTO is reused. A False
                                ' result leaves gstrT_TANTO as it was.
                                If FncTehai_Get(.glngTEHAI, strTANTO) = True Then .gstrT_TANTO = strTANTO
                            End If
                        End If
                    End If
                Case 15                                          'M:手配担当
                    ' Like column K, this is stored unchecked. It is replaced by column L's
                    ' default if L is passed afterwards with item 15's intFlag at 0.
                    .gstrT_TANTO = strData.Trim
                Case 16                                          'N:案内
                    ' FncAnnai_Check runs only under the master-check setting.
                    .gintANNAI = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        If FncAnnai_Check(.gintANNAI) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintANNAI & ")"
                        End If
                    End If
                Case 17                                          'O:交通機関
                    ' Stored as Long with no check.
                    .glngSER_CODE = CLng(strData.Trim)
                Case 18                                          'P:第1出発日付
                    .gintSERS_DATE = CInt(strData.Trim)
                    ' Each travel date is validated on its own; nothing here compares the
                    ' departure date with the return date.
                    If FncDate_Check(.gintSERS_DATE) = False Then
                        .mintERR = 1
                        .mstrErr = .mstrErr & "," & strMsg & "(" & .gintSERS_DATE & ")"
                    End If
                Case 19                                          'Q:第1帰着日付
                    .gintSERE_DATE = CInt(strData.Trim)
                    If FncDate_Check(.gintSERE_DATE) = False Then
                        .mintERR = 1
                        .mstrErr = .mstrErr & "," & strMsg & "(" & .gintSERE_DATE & ")"
                    End If
                Case 20                                          'R:第1ダン合宿名
                    ' Free-text columns R, S and T are trimmed and stored without any length
                    ' check.
                    .gstrDANNAME1 = strData.Trim
                Case 21                                          'S:第2ダン合宿名
                    .gstrDANNAME2 = strData.Trim
                Case 22                                          'T:第3ダン合宿名
                    .gstrDANNAME3 = strData.Trim
                Case 23                                          'U:予備1コード
                    ' Code-list columns U, W, X and Y use lists 507, 501, 502 and 504, and are
                    ' checked only under intMaster_Check = 1. Their companion text columns, such
                    ' as V, are stored unchecked.
                    .gintTEKI1_CD = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        If FncSName_Check(507, .gintTEKI1_CD) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintTEKI1_CD & ")"
                        End If
                    End If
                Case 24                                          'V:予備1名称
                    .gstrTEKI1_NM = strData.Trim
                Case 25                                          'W:種別
                    .gintTYPE_CD = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        If FncSName_Check(501, .gintTYPE_CD) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintTYPE_CD & ")"
                        End If
                    End If
                Case 26                                          'X:パターン
                    .gintPAT_CD = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        If FncSName_Check(502, .gintPAT_CD) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintPAT_CD & ")"
                        End If
                    End If
                Case 27                                          'Y:初宿者
                    .gintSYOKU_CD = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        If FncSName_Check(504, .gintSYOKU_CD) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintSYOKU_CD & ")"
                        End If
                    End If
                Case 28                                          'Z:前泊ホテル
                    .gintZEN_HOTEL = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        ' Columns Z and AA share FncHotel_Check, and each is validated
                        ' independently of the other.
                        If FncHotel_Check(.gintZEN_HOTEL) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintZEN_HOTEL & ")"
                        End If
                    End If
                Case 29                                          'AA:当泊ホテル
                    .gintTOU_HOTEL = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        If FncHotel_Check(.gintTOU_HOTEL) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintTOU_HOTEL & ")"
                        End If
                    End If
                Case 30                                          'AB:予備2
                    .gstrTEKI2_NM1 = strData.Trim
                Case 31                                          'AC:予備3
                    .gstrTEKI2_NM2 = strData.Trim
                Case 32                                          'AD:会計有無
                    .gintKAIKEI_CD = CInt(strData.Trim)
                    ' Only 0, 1 and 2 pass. The empty Case names the accepted values and does
                    ' nothing, while 3 or -1 adds an entry with the item name and that value.
                    Select Case .gintKAIKEI_CD
                        Case 0, 1, 2
                        Case Else
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintKAIKEI_CD & ")"
                    End Select
                Case 33                                          'AE:成約状況
                    .gintSTATUS = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        ' Column AE is checked against list 505.
                        If FncSName_Check(505, .gintSTATUS) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintSTATUS & ")"
                        End If
                    End If
                Case 34                                          'AF:会計
                    .gintKAIKEI = CInt(strData.Trim)
                    ' Only 0 and 1 pass, so 2, which column AD accepts, is rejected here.
                    Select Case .gintKAIKEI
                        Case 0, 1
                        Case Else
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintKAIKEI & ")"
                    End Select

                Case 35                                          'AG:開始時間
                    .gintRS_TIME_s = CInt(strData.Trim)
                    ' A valid start time is also copied into gintRS_TIME, so when AG follows F the
                    ' F value is replaced. For example, F=900 then AG=930 leaves gintRS_TIME at
                    ' 930. An invalid start time leaves gintRS_TIME untouched.
                    If FncTime_Check(.gintRS_TIME_s) = False Then
                        .mintERR = 1
                        .mstrErr = .mstrErr & "," & strMsg & "(" & .gintRS_TIME_s & ")"
                    Else
                        .gintRS_TIME = .gintRS_TIME_s
                    End If
                Case 36                                          'AH:終了時間
                    .gintRE_TIME = CInt(strData.Trim)
                    ' No check compares the end time with the start time.
                    If FncTime_Check(.gintRE_TIME) = False Then
                        .mintERR = 1
                        .mstrErr = .mstrErr & "," & strMsg & "(" & .gintRE_TIME & ")"
                    End If
                Case 37                                          'AI:備考
                    ' The note is trimmed and stored as given.
                    .gstrBIKOU = strData.Trim
                Case 38                                          'AJ:合計　大人
                    .gintKYA1_NIN = CInt(strData.Trim)
                    ' When item 40's intFlag is 0 the total is also copied to gintKYA1_SYO_NIN. A
                    ' field of 12 sets both gintKYA1_NIN and gintKYA1_SYO_NIN to 12, and column AL
                    ' overwrites that copy if it is passed afterwards.
                    If gudt項目Data(40).intFlag = 0 Then
                        .gintKYA1_SYO_NIN = .gintKYA1_NIN
                    End If
                Case 39                                          'AK:料理コード　大人
                    .gintKYA1_SYO_CD = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        ' The dish code is validated per store, using whatever .gintTENPO the
                        ' record holds at this moment.
                        If FncRyouri_Check(.gintTENPO, .gintKYA1_SYO_CD) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintKYA1_SYO_CD & ")"
                        Else
                            If gudt項目Data(41).intFlag = 0 Then
                                ' The first output fills the small price and the second fills the
                                ' full price. Each default is set only when the lookup returns True
                                ' and that target's own item (41 or 42) has intFlag 0.
                                If FncRyouri_Get(.gintTENPO, .gintKYA1_SYO_CD, intSYO_KIN, intNAI_KIN) = True Then .gintKYA1_SYO_KIN = intSYO_KIN
                            End If
                            If gudt項目Data(42).intFlag = 0 Then
                                ' FncRyouri_Get is called again with the same arguments instead of
                                ' reusing the first result, so each price default depends on its
                                ' own call.
                                If FncRyouri_Get(.gintTENPO, .gintKYA1_SYO_CD, intSYO_KIN, intNAI_KIN) = True Then .gintKYA1_MAI_KIN = intNAI_KIN
                            End If
                        End If
                    End If
                Case 40                                          'AL:小人数　大人
                    ' Columns AL through AN store the given values, replacing any defaults written
                    ' earlier by AJ or AK.
                    .gintKYA1_SYO_NIN = CInt(strData.Trim)
                Case 41                                          'AM:小料金　大人
                    .gintKYA1_SYO_KIN = CInt(strData.Trim)
                Case 42                                          'AN:まん料金　大人
                    .gintKYA1_MAI_KIN = CInt(strData.Trim)
                Case 43                                          'AO:合計　こども
                    .gintKYA2_NIN = CInt(strData.Trim)
                    ' The KYA2, KYA3, TEN, JYO and TA groups repeat the adult pattern in steps of
                    ' five. The total is at n, the dish code at n+1, the count at n+2 and the
                    ' prices at n+3 and n+4; the total is copied to the count when item n+2's
                    ' intFlag is 0.
                    If gudt項目Data(45).intFlag = 0 Then
                        .gintKYA2_SYO_NIN = .gintKYA2_NIN
                    End If
                Case 44                                          'AP:料理コード　こども
                    .gintKYA2_SYO_CD = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        ' Same per-store check as column AK. The defaults go to gintKYA2_SYO_KIN
                        ' and gintKYA2_MAI_KIN under items 46 and 47.
                        If FncRyouri_Check(.gintTENPO, .gintKYA2_SYO_CD) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintKYA2_SYO_CD & ")"
                        Else
                            If gudt項目Data(46).intFlag = 0 Then
                                If FncRyouri_Get(.gintTENPO, .gintKYA2_SYO_CD, intSYO_KIN, intNAI_KIN) = True Then .gintKYA2_SYO_KIN = intSYO_KIN
                            End If
                            If gudt項目Data(47).intFlag = 0 Then
                                If FncRyouri_Get(.gintTENPO, .gintKYA2_SYO_CD, intSYO_KIN, intNAI_KIN) = True Then .gintKYA2_MAI_KIN = intNAI_KIN
                            End If
                        End If
                    End If
                Case 45                                          'AQ:小人数　こども
                    .gintKYA2_SYO_NIN = CInt(strData.Trim)
                Case 46                                          'AR:小料金　こども
                    .gintKYA2_SYO_KIN = CInt(strData.Trim)
                Case 47                                          'AS:まん料金　こども
                    .gintKYA2_MAI_KIN = CInt(strData.Trim)
                Case 48                                          'AT:合計　幼児
                    .gintKYA3_NIN = CInt(strData.Trim)
                    ' For example, a field of 3 sets gintKYA3_NIN and, when item 50's intFlag is
                    ' 0, gintKYA3_SYO_NIN to 3.
                    If gudt項目Data(50).intFlag = 0 Then
                        .gintKYA3_SYO_NIN = .gintKYA3_NIN
                    End If
                Case 49                                          'AU:料理コード　幼児
                    .gintKYA3_SYO_CD = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        ' The defaults go to gintKYA3_SYO_KIN and gintKYA3_MAI_KIN under items 51
                        ' and 52.
                        If FncRyouri_Check(.gintTENPO, .gintKYA3_SYO_CD) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintKYA3_SYO_CD & ")"
                        Else
                            If gudt項目Data(51).intFlag = 0 Then
                                If FncRyouri_Get(.gintTENPO, .gintKYA3_SYO_CD, intSYO_KIN, intNAI_KIN) = True Then .gintKYA3_SYO_KIN = intSYO_KIN
                            End If
                            If gudt項目Data(52).intFlag = 0 Then
                                If FncRyouri_Get(.gintTENPO, .gintKYA3_SYO_CD, intSYO_KIN, intNAI_KIN) = True Then .gintKYA3_MAI_KIN = intNAI_KIN
                            End If
                        End If
                    End If
                Case 50                                          'AV:小人数　幼児
                    .gintKYA3_SYO_NIN = CInt(strData.Trim)
                Case 51                                          'AW:小料金　幼児
                    .gintKYA3_SYO_KIN = CInt(strData.Trim)
                Case 52                                          'AX:まん料金　幼児
                    .gintKYA3_MAI_KIN = CInt(strData.Trim)
                Case 53                                          'AY:合計　添寝
                    .gintTEN_NIN = CInt(strData.Trim)
                    If gudt項目Data(55).intFlag = 0 Then
                        ' The copy to gintTEN_SYO_NIN depends on item 55's intFlag.
                        .gintTEN_SYO_NIN = .gintTEN_NIN
                    End If
                Case 54                                          'AZ:料理コード　添寝
                    .gintTEN_SYO_CD = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        ' The defaults go to gintTEN_SYO_KIN and gintTEN_MAI_KIN under items 56
                        ' and 57.
                        If FncRyouri_Check(.gintTENPO, .gintTEN_SYO_CD) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintTEN_SYO_CD & ")"
                        Else
                            If gudt項目Data(56).intFlag = 0 Then
                                If FncRyouri_Get(.gintTENPO, .gintTEN_SYO_CD, intSYO_KIN, intNAI_KIN) = True Then .gintTEN_SYO_KIN = intSYO_KIN
                            End If
                            If gudt項目Data(57).intFlag = 0 Then
                                If FncRyouri_Get(.gintTENPO, .gintTEN_SYO_CD, intSYO_KIN, intNAI_KIN) = True Then .gintTEN_MAI_KIN = intNAI_KIN
                            End If
                        End If
                    End If
                Case 55                                          'BA:小人数　添寝
                    .gintTEN_SYO_NIN = CInt(strData.Trim)
                Case 56                                          'BB:小料金　添寝
                    .gintTEN_SYO_KIN = CInt(strData.Trim)
                Case 57                                          'BC:まん料金　添寝
                    .gintTEN_MAI_KIN = CInt(strData.Trim)
                Case 58                                          'BD:合計　女人
                    .gintJYO_NIN = CInt(strData.Trim)
                    ' The copy to gintJYO_SYO_NIN depends on item 60's intFlag.
                    If gudt項目Data(60).intFlag = 0 Then
                        .gintJYO_SYO_NIN = .gintJYO_NIN
                    End If
                Case 59                                          'BE:料理コード　女人
                    .gintJYO_SYO_CD = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        ' The defaults go to gintJYO_SYO_KIN and gintJYO_MAI_KIN under items 61
                        ' and 62.
                        If FncRyouri_Check(.gintTENPO, .gintJYO_SYO_CD) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintJYO_SYO_CD & ")"
                        Else
                            If gudt項目Data(61).intFlag = 0 Then
                                If FncRyouri_Get(.gintTENPO, .gintJYO_SYO_CD, intSYO_KIN, intNAI_KIN) = True Then .gintJYO_SYO_KIN = intSYO_KIN
                            End If
                            If gudt項目Data(62).intFlag = 0 Then
                                If FncRyouri_Get(.gintTENPO, .gintJYO_SYO_CD, intSYO_KIN, intNAI_KIN) = True Then .gintJYO_MAI_KIN = intNAI_KIN
                            End If
                        End If
                    End If
                Case 60                                          'BF:人数　女人
                    ' Column BF fills gintJYO_SYO_NIN, the same field item 58 may have copied its
                    ' total into.
                    .gintJYO_SYO_NIN = CInt(strData.Trim)
                Case 61                                          'BG:小料金　女人
                    .gintJYO_SYO_KIN = CInt(strData.Trim)
                Case 62                                          'BH:まん料金　女人
                    .gintJYO_MAI_KIN = CInt(strData.Trim)
                Case 63                                          'BI:合計　他他
                    .gintTA_NIN = CInt(strData.Trim)
                    ' The copy to gintTA_SYO_NIN depends on item 65's intFlag.
                    If gudt項目Data(65).intFlag = 0 Then
                        .gintTA_SYO_NIN = .gintTA_NIN
                    End If
                Case 64                                          'BJ:料理コード　他他
                    .gintTA_SYO_CD = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        ' The defaults go to gintTA_SYO_KIN and gintTA_MAI_KIN under items 66 and
                        ' 67.
                        If FncRyouri_Check(.gintTENPO, .gintTA_SYO_CD) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintTA_SYO_CD & ")"
                        Else
                            If gudt項目Data(66).intFlag = 0 Then
                                If FncRyouri_Get(.gintTENPO, .gintTA_SYO_CD, intSYO_KIN, intNAI_KIN) = True Then .gintTA_SYO_KIN = intSYO_KIN
                            End If
                            If gudt項目Data(67).intFlag = 0 Then
                                If FncRyouri_Get(.gintTENPO, .gintTA_SYO_CD, intSYO_KIN, intNAI_KIN) = True Then .gintTA_MAI_KIN = intNAI_KIN
                            End If
                        End If
                    End If
                Case 65                                          'BK:小人数　他他
                    ' Columns BK through BM replace any TA defaults written earlier by BI or BJ.
                    .gintTA_SYO_NIN = CInt(strData.Trim)
                Case 66                                          'BL:小料金　他他
                    .gintTA_SYO_KIN = CInt(strData.Trim)
                Case 67                                          'BM:まん料金　他他
                    .gintTA_MAI_KIN = CInt(strData.Trim)
                Case 68                                          'BN:メモ1
                    ' The memo columns are trimmed and stored without checks.
                    .gstrMEMO1 = strData.Trim
                Case 69                                          'BO:メモ2
                    .gstrMEMO2 = strData.Trim
                Case 70                                          'BP:メモ3
                    .gstrMEMO3 = strData.Trim
                Case 71                                          'BQ:バスコード
                    ' FncBus_Check runs only under the master-check setting. The count in column
                    ' BR is never checked.
                    .gintBUS_CD = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        If FncBus_Check(.gintBUS_CD) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintBUS_CD & ")"
                        End If
                    End If
                Case 72                                          'BR:バス台数
                    .gintBUS_DAI = CInt(strData.Trim)
                Case 73                                          'BS:利用店コード
                    ' glngTEN_CD is a Long checked with FncTenjyo_Check, apart from the gintTENPO
                    ' check of column A.
                    .glngTEN_CD = CLng(strData.Trim)
                    If intMaster_Check = 1 Then
                        If FncTenjyo_Check(.glngTEN_CD) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .glngTEN_CD & ")"
                        End If
                    End If
                Case 74                                          'BT:連絡先
                    ' The contact name and telephone are stored as trimmed text; no format check
                    ' is applied.
                    .gstrRENRAKU = strData.Trim
                Case 75                                          'BU:連絡先TEL
                    .gstrREN_TEL = strData.Trim
                Case 76                                          'BV:担当コード
                    ' FncTanto_Check runs only under the master-check setting.
                    .gintTANTO = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        If FncTanto_Check(.gintTANTO) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintTANTO & ")"
                        End If
                    End If
                Case 77                                          'BW:受信手段
                    .gintSYUDAN = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        ' Column BW is checked against list 506.
                        If FncSName_Check(506, .gintSYUDAN) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintSYUDAN & ")"
                        End If
                    End If
                Case 78                                          'BX:変更日時
                    .gintHENKOU_D = CInt(strData.Trim)
                    ' Unlike the reception and departure dates, the change date and change time
                    ' are checked only when intMaster_Check is 1.
                    If intMaster_Check = 1 Then
                        If FncDate_Check(.gintHENKOU_D) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintHENKOU_D & ")"
                        End If
                    End If
                Case 79                                          'BY:変更時間
                    .gintHENKOU_T = CInt(strData.Trim)
                    If intMaster_Check = 1 Then
                        If FncTime_Check(.gintHENKOU_T) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strMsg & "(" & .gintHENKOU_T & ")"
                        End If
                    End If

                Case 90                                          'CM:エラー原因コード
                    ' Column CM only raises the error flag and adds no entry, and the field's
                    ' content is not read.
                    .mintERR = 1
                Case 91                                          'CN:エラー原因コード明細
                    ' Column CN appends the raw field without Trim or the name(value) wrapping, so
                    ' the entry looks like ,text. Unlike CM, it does not set mintERR.
                    .mstrErr = .mstrErr & "," & strData
            End Select
        End With
    End Function
#End Region

End Class
