' Imports reservation rows that were read from a CSV into the reservation store, and resets the
' screen around that run. sub実行処理 copies the insert and update check boxes into shared flags, then
' sub実行処理_Main walks gudtYoyaku from index 1 up to the count shown in lblRead_Co and hands each
' error-free row to FncWrite_Item_main. That routine either overwrites a row whose sequence number
' already exists or inserts a new one, loading the row into the shared gobjYoyaku object through
' SubudtYoyaku_To_gobjYoyaku before every write. The check and get helpers look codes up in
' preloaded DataTables by primary key or test integer-coded dates and times, and the footer
' control CntFP shows messages (mode 5) and progress (mode 6).
Option Strict Off
Option Explicit On

Partial Public Class mFrmH7832RS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when intCD is zero, meaning no code was given, or when gdtbHotel holds a row
    ''' whose primary key equals intCD. Rows.Find needs a primary key on the table and throws
    ''' without one.
    ''' </summary>
    Private Function FncHotel_Check(ByVal intCD As Integer) As Boolean
        FncHotel_Check = True
        Dim objDataRow As DataRow
        Dim ObjKey(0) As Object

        If intCD <> 0 Then
            ObjKey(0) = intCD
            objDataRow = gdtbHotel.Rows.Find(ObjKey)
            If objDataRow Is Nothing Then
                FncHotel_Check = False
            End If
        End If

    End Function
    ''' <summary>
    ''' Same rule as FncHotel_Check, applied to gdtbBus: zero passes, and any other code must exist
    ''' as a primary key.
    ''' </summary>
    Private Function FncBus_Check(ByVal intCD As Integer) As Boolean
        FncBus_Check = True
        Dim objDataRow As DataRow
        Dim ObjKey(0) As Object

        If intCD <> 0 Then
            ObjKey(0) = intCD
            objDataRow = gdtbBus.Rows.Find(ObjKey)
            If objDataRow Is Nothing Then
                FncBus_Check = False
            End If
        End If

    End Function
    ''' <summary>
    ''' A zero date passes as empty. Otherwise the integer is padded to eight digits and slashes are
    ''' inserted, so a yyyyMMdd value becomes yyyy/MM/dd before IsDate parses it. A value ending in
    ''' 32 yields day 32 and fails.
    ''' </summary>
    Private Function FncDate_Check(ByVal intdate As Integer) As Boolean
        FncDate_Check = True

        If intdate <> 0 Then
            If IsDate(Format(intdate, "0000/00/00")) = True Then
            Else
                FncDate_Check = False
            End If
        End If

    End Function
    ''' <summary>
    ''' A zero time passes as empty. Otherwise the integer is padded to six digits with colons, so
    ''' 93000 becomes "09:30:00" and is accepted, while 250000 gives hour 25 and is rejected.
    ''' </summary>
    Private Function FncTime_Check(ByVal intTime As Integer) As Boolean
        FncTime_Check = True

        If intTime <> 0 Then
            If IsDate(Format(intTime, "00:00:00")) = True Then
            Else
                FncTime_Check = False
            End If
        End If

    End Function
    ''' <summary>
    ''' A sequence number is a date times 10000 plus a four-digit serial. Zero passes as empty;
    ''' otherwise the date part must parse and the serial must be above zero.
    ''' </summary>
    Private Function FncSEQ_Check(ByVal lngSEQ As Long) As Boolean
        FncSEQ_Check = True
        Dim wkDate As Integer
        Dim wkSEQ As Integer

        If lngSEQ <> 0 Then
            ' Integer division and Mod split the value. For example, 123456780007 gives wkDate
            ' 12345678 and wkSEQ 7, and a value ending in 0000 gives serial 0 and fails.
            wkDate = CInt(lngSEQ \ 10000)
            wkSEQ = CInt(lngSEQ Mod 10000)

            If IsDate(Format(wkDate, "0000/00/00")) = True Then
                If wkSEQ <= 0 Then
                    FncSEQ_Check = False
                End If
            Else
                FncSEQ_Check = False
            End If
        End If

    End Function
    ''' <summary>
    ''' Unlike the check functions, zero gets no special treatment here and is looked up like any
    ''' other code. On a hit, the KENCD and TANTO columns are returned through the ByRef arguments.
    ''' On a miss the result is False and the caller's variables are left unchanged.
    ''' </summary>
    Private Function FncRyokou_Get(ByVal lngCD As Long, ByRef intKENCD As Integer, ByRef strTANTO As String) As Boolean
        FncRyokou_Get = True
        Dim objDataRow As DataRow
        Dim ObjKey(0) As Object

        ObjKey(0) = lngCD
        objDataRow = gdtbRyokou.Rows.Find(ObjKey)
        If objDataRow Is Nothing Then
            FncRyokou_Get = False
        Else
            intKENCD = CInt(objDataRow("KENCD"))
            strTANTO = CStr(objDataRow("TANTO"))
        End If

    End Function
    ''' <summary>
    ''' Looks up lngCD in gdtbTehai and returns its TANTO column through strTANTO. A miss returns
    ''' False and leaves strTANTO as it was.
    ''' </summary>
    Private Function FncTehai_Get(ByVal lngCD As Long, ByRef strTANTO As String) As Boolean
        FncTehai_Get = True
        Dim objDataRow As DataRow
        Dim ObjKey(0) As Object

        ObjKey(0) = lngCD
        objDataRow = gdtbTehai.Rows.Find(ObjKey)
        If objDataRow Is Nothing Then
            FncTehai_Get = False
        Else
            strTANTO = CStr(objDataRow("TANTO"))
        End If

    End Function
    ''' <summary>
    ''' Looks up intCD in gdtbTenjyo and returns the NM and TEL columns through the ByRef arguments.
    ''' They are filled only when the row exists.
    ''' </summary>
    Private Function FncTenjyo_Get(ByVal intCD As Integer, ByRef strNM As String, ByRef strTEL As String) As Boolean
        FncTenjyo_Get = True
        Dim objDataRow As DataRow
        Dim ObjKey(0) As Object

        ObjKey(0) = intCD
        objDataRow = gdtbTenjyo.Rows.Find(ObjKey)
        If objDataRow Is Nothing Then
            FncTenjyo_Get = False
        Else
            strNM = CStr(objDataRow("NM"))
            strTEL = CStr(objDataRow("TEL"))
        End If

    End Function
    ''' <summary>
    ''' The key is two-part, so gdtbRyouri's primary key must list its columns in the order (TENPO,
    ''' CD) for Find to match. SYO_KIN and NAI_KIN are returned only on a hit.
    ''' </summary>
    Private Function FncRyouri_Get(ByVal intTENPO As Integer, ByVal intCD As Integer, ByRef intSYO_KIN As Integer, ByRef intNAI_KIN As Integer) As Boolean
        FncRyouri_Get = True
        Dim objDataRow As DataRow
        Dim ObjKey(1) As Object

        ObjKey(0) = intTENPO
        ObjKey(1) = intCD
        objDataRow = gdtbRyouri.Rows.Find(ObjKey)
        If objDataRow Is Nothing Then
            FncRyouri_Get = False
        Else
            intSYO_KIN = CInt(objDataRow("SYO_KIN"))
            intNAI_KIN = CInt(objDataRow("NAI_KIN"))
        End If

    End Function
    Private Sub subTextBox_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Selecting the whole text on a click lets the user type straight over the value.
        ' DirectCast assumes the sender is a TextBox and throws for any other control.
        DirectCast(sender, TextBox).SelectAll()

    End Sub
    ''' <summary>
    ''' Drives the shared file-writer in gobjCommDB to save a PDF. Its status code is returned and
    ''' also turned into a footer message: 0 maps to message 29, 1 to 22, 2 to 23 and any other
    ''' value to 20. If FncGET_MSG fails, the previous footer text is redrawn unchanged.
    ''' </summary>
    Private Function FncPDFFile_Out() As Integer

        ' Both full-width and half-width spaces are stripped from the header title, so the dialog
        ' title and the default file name contain no spaces.
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＰＤＦ書出し"
        gobjCommDB.mstrCSV_Write_Path = gstrIniPDF_PATH
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".PDF"
        gobjCommDB.mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".PDF"
        gobjCommDB.pfcCSV_Write_Main()

        ' The status is read only after pfcCSV_Write_Main returns, because that call is what sets
        ' mintCSV_Write_Status.
        FncPDFFile_Out = gobjCommDB.mintCSV_Write_Status

        Select Case FncPDFFile_Out
            Case 0  'タイトル出力ＯＫ
                If gobjCommDB.FncGET_MSG(29, 29) = True Then
                    Me.CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If
                Me.CntFP.cntsubFP_Disp(5)

            Case 1  'タイトル出力ＮＧ
                If gobjCommDB.FncGET_MSG(22, 22) = True Then
                    Me.CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If
                Me.CntFP.cntsubFP_Disp(5)

            Case 2  'キャンセル
                If gobjCommDB.FncGET_MSG(23, 23) = True Then
                    Me.CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If
                Me.CntFP.cntsubFP_Disp(5)

            Case Else  'エラー終了
                If gobjCommDB.FncGET_MSG(20, 20) = True Then
                    Me.CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If
                Me.CntFP.cntsubFP_Disp(5)
        End Select

    End Function
    Private Sub sub実行処理()

        ' FncWrite_Item_main reads these flags for every row, so they must be copied before the
        ' loop starts. The check boxes are not read again during the run.
        gblnInsert = chkNEW.Checked
        gblnUpdate = chkUPDATE.Checked

        sub実行処理_Main()

    End Sub
    Private Sub sub実行処理_Main()

        Dim blnOK As Boolean
        Dim intLineUbound As Integer
        Dim intLine As Integer

        ' The row count comes from the label that the read step filled in, and gudtYoyaku is
        ' indexed from 1 up to that count. Both counters are reset here so that each run starts
        ' from zero.
        intLineUbound = CInt(lblRead_Co.Text)
        blnOK = True
        gintWrite_Co = 0
        gintTouroku_Co = 0

        '実行処理
        CntFP.mcntFPintPbar(0) = intLineUbound
        ' Element 0 holds the progress bar maximum and element 1 the current position. Mode 6
        ' redraws the bar.
        CntFP.mcntFPintPbar(1) = 0
        'Terminalは引数に設定せず、カレントで判断する。
        CntFP.cntsubFP_Disp(6)

        '１行分　ＣＳＶ　Read
        For intLine = 1 To intLineUbound

            'ERR無し
            If gudtYoyaku(intLine).mintERR = 0 Then
                ' gintWrite_Co counts the error-free rows that were attempted. gintTouroku_Co,
                ' raised inside FncWrite_Item_main, counts only the rows actually stored, so
                ' skipped rows widen the gap between the two.
                gintWrite_Co = gintWrite_Co + 1

                '１行分　WRITE
                blnOK = FncWrite_Item_main(intLine)

                ' The first failed write stops the loop, and any later rows are not written.
                If blnOK = False Then
                    Exit For
                End If
            End If

            ' The labels are repainted only when a counter sits on a multiple of 100, which keeps
            ' the loop fast. While a counter stays at such a value (including 0, before the first
            ' write), it repaints on every line.
            If (gintWrite_Co Mod 100) = 0 Then
                lblSyori_Co.Text = Format(gintWrite_Co, "#,##0")
                lblSyori_Co.Refresh()
            End If
            If (gintTouroku_Co Mod 100) = 0 Then
                lblTouroku_Co.Text = Format(gintTouroku_Co, "#,##0")
                lblTouroku_Co.Refresh()
            End If

            CntFP.mcntFPintPbar(1) = intLine
            CntFP.cntsubFP_Disp(6)
        Next

        ' On success the final counts are written just before the message box. Once the box
        ' closes, sub画面初期化 blanks these labels again. On failure the screen is not reset, so the
        ' partial counts stay visible.
        If blnOK = True Then
            lblSyori_Co.Text = Format(gintWrite_Co, "#,##0")
            lblTouroku_Co.Text = Format(gintTouroku_Co, "#,##0")

            MsgBox("実行処理を終了しました。")

            Call sub画面初期化()
        Else
            MsgBox("実行中にエラーが発生しました。")
        End If

    End Sub
    Private Function FncWrite_Item_main(ByVal intLine As Integer) As Boolean
        FncWrite_Item_main = True

        ' FncYoyaku_SEQ_Check is called with the company and the row's sequence number. A True
        ' result means the sequence already exists, which takes the update path.
        With gobjYoyaku
            .gintKAISYA = gintIni会社
            .glngSEQ = gudtYoyaku(intLine).glngSEQ
            ' A row that exists while update is off, or that is new while insert is off, is
            ' skipped. The function still returns True, so the run continues, but the registered
            ' count is not raised.
            If .FncYoyaku_SEQ_Check = True Then
                'ＳＥＱ有り
                If gblnUpdate = True Then
                    'CSVから上書き
                    gudtYoyaku(intLine).gintSUBNO = 1
                    ' The sub-number is forced to 1 before copying, so an update always writes
                    ' sub-number 1. Fun1TR_MoveInsert_syori then performs the write from the
                    ' loaded object.
                    Call SubudtYoyaku_To_gobjYoyaku(intLine)
                    If .Fun1TR_MoveInsert_syori = True Then
                        '登録件数カウントアップ
                        gintTouroku_Co = gintTouroku_Co + 1
                    Else
                        FncWrite_Item_main = False
                    End If
                End If
            Else
                '新規追加する場合
                If gblnInsert = True Then
                    'ＳＥＱ取得(再生時のみの取得方法)
                    If gudtYoyaku(intLine).glngSEQ = 0 Then
                        ' A new row with no sequence number gets one generated from its usage
                        ' date. The number is stored back into gudtYoyaku, so the copy that
                        ' follows picks it up.
                        gudtYoyaku(intLine).glngSEQ = FncNewSeq_Get(gudtYoyaku(intLine).gintR_DATE)
                    End If

                    'ＳＥＱＮｏ設定
                    gudtYoyaku(intLine).gintSUBNO = 1
                    'データ書き込み(Insert)
                    FncWrite_Item_main = FncYoyaku_Insert(intLine)
                    ' The insert result becomes this function's result, and only a successful
                    ' insert is counted as registered.
                    If FncWrite_Item_main = True Then
                        gintTouroku_Co = gintTouroku_Co + 1
                    End If
                End If
            End If
        End With

    End Function
    ''' <summary>
    ''' Loads the row into gobjYoyaku and then runs FncYoyaku_SubNo_Insert_Syori, returning False
    ''' when that insert reports failure.
    ''' </summary>
    Private Function FncYoyaku_Insert(ByVal intLine As Integer) As Boolean
        FncYoyaku_Insert = True

        Call SubudtYoyaku_To_gobjYoyaku(intLine)

        With gobjYoyaku
            If .FncYoyaku_SubNo_Insert_Syori = True Then
            Else
                FncYoyaku_Insert = False
            End If
        End With

    End Function
    ''' <summary>
    ''' Both data areas are cleared first so that fields left unset by this row cannot carry over
    ''' from the previous row. This matters because FncNewSeq_Get and the sequence check also write
    ''' to the same object. The terminal number and program ID come from this program rather than
    ''' from the CSV.
    ''' </summary>
    Private Sub SubudtYoyaku_To_gobjYoyaku(ByVal intLine As Integer)

        With gobjYoyaku
            .SubClear_Main()
            .SubClear_Sub()

            .gintKAISYA = gintIni会社
            .glngSEQ = gudtYoyaku(intLine).glngSEQ
            .gintSUBNO = gudtYoyaku(intLine).gintSUBNO
            .gintTENPO = gudtYoyaku(intLine).gintTENPO
            .gintTNMTNO = gintIni端末
            .gstrPGMID = gstrPGMID
        End With

        'メイン
        With gobjYoyaku
            ' Header-level fields of the reservation are copied one by one from the parsed CSV row
            ' into the main data area.
            .gudtMainData.intKUBN = gudtYoyaku(intLine).gintKUBN
            .gudtMainData.intKAKUTEI = gudtYoyaku(intLine).gintKAKUTEI
            .gudtMainData.intR_DATE = gudtYoyaku(intLine).gintR_DATE
            .gudtMainData.intRS_TIME = gudtYoyaku(intLine).gintRS_TIME
            .gudtMainData.intBANGO = gudtYoyaku(intLine).gintBANGO
            .gudtMainData.intKYAKU = gudtYoyaku(intLine).gintKYAKU
            .gudtMainData.lngRYOKOU = gudtYoyaku(intLine).glngRYOKOU
            .gudtMainData.intKEN = gudtYoyaku(intLine).gintKEN
            .gudtMainData.strR_TANTO = gudtYoyaku(intLine).gstrR_TANTO
            .gudtMainData.lngTEHAI = gudtYoyaku(intLine).glngTEHAI
            .gudtMainData.strT_TANTO = gudtYoyaku(intLine).gstrT_TANTO
            .gudtMainData.intANNAI = gudtYoyaku(intLine).gintANNAI
            .gudtMainData.lngSER_CODE = gudtYoyaku(intLine).glngSER_CODE
            .gudtMainData.intSERS_DATE = gudtYoyaku(intLine).gintSERS_DATE
            .gudtMainData.intSERE_DATE = gudtYoyaku(intLine).gintSERE_DATE
            .gudtMainData.strDANNAME1 = gudtYoyaku(intLine).gstrDANNAME1
            .gudtMainData.strDANNAME2 = gudtYoyaku(intLine).gstrDANNAME2
            .gudtMainData.strDANNAME3 = gudtYoyaku(intLine).gstrDANNAME3
            .gudtMainData.intTEKI1_CD = gudtYoyaku(intLine).gintTEKI1_CD
            .gudtMainData.strTEKI1_NM = gudtYoyaku(intLine).gstrTEKI1_NM
            .gudtMainData.intTYPE_CD = gudtYoyaku(intLine).gintTYPE_CD
            .gudtMainData.intPAT_CD = gudtYoyaku(intLine).gintPAT_CD
            .gudtMainData.intSYOKU_CD = gudtYoyaku(intLine).gintSYOKU_CD
            .gudtMainData.intZEN_HOTEL = gudtYoyaku(intLine).gintZEN_HOTEL
            .gudtMainData.intTOU_HOTEL = gudtYoyaku(intLine).gintTOU_HOTEL
            .gudtMainData.strTEKI2_NM1 = gudtYoyaku(intLine).gstrTEKI2_NM1
            .gudtMainData.strTEKI2_NM2 = gudtYoyaku(intLine).gstrTEKI2_NM2
            .gudtMainData.intKAIKEI_CD = gudtYoyaku(intLine).gintKAIKEI_CD
            .gudtMainData.intSTATUS = gudtYoyaku(intLine).gintSTATUS
            .gudtMainData.intKAIKEI = gudtYoyaku(intLine).gintKAIKEI
        End With

        'サブ
        With gobjYoyaku
            ' The usage date and start time are written to both the main and the sub data areas.
            ' The sub area also takes the end time, meal counts and amounts, the bus data and the
            ' change stamp.
            .gudtSubData.intR_DATE = gudtYoyaku(intLine).gintR_DATE
            .gudtSubData.intRS_TIME = gudtYoyaku(intLine).gintRS_TIME
            .gudtSubData.intRE_TIME = gudtYoyaku(intLine).gintRE_TIME
            .gudtSubData.strBIKOU = gudtYoyaku(intLine).gstrBIKOU
            .gudtSubData.intKYA1_NIN = gudtYoyaku(intLine).gintKYA1_NIN
            .gudtSubData.intKYA1_SYO_CD = gudtYoyaku(intLine).gintKYA1_SYO_CD
            .gudtSubData.intKYA1_SYO_NIN = gudtYoyaku(intLine).gintKYA1_SYO_NIN
            .gudtSubData.intKYA1_SYO_KIN = gudtYoyaku(intLine).gintKYA1_SYO_KIN
            .gudtSubData.intKYA1_MAI_KIN = gudtYoyaku(intLine).gintKYA1_MAI_KIN
            .gudtSubData.intKYA2_NIN = gudtYoyaku(intLine).gintKYA2_NIN
            .gudtSubData.intKYA2_SYO_CD = gudtYoyaku(intLine).gintKYA2_SYO_CD
            .gudtSubData.intKYA2_SYO_NIN = gudtYoyaku(intLine).gintKYA2_SYO_NIN
            .gudtSubData.intKYA2_SYO_KIN = gudtYoyaku(intLine).gintKYA2_SYO_KIN
            .gudtSubData.intKYA2_MAI_KIN = gudtYoyaku(intLine).gintKYA2_MAI_KIN
            .gudtSubData.intKYA3_NIN = gudtYoyaku(intLine).gintKYA3_NIN
            .gudtSubData.intKYA3_SYO_CD = gudtYoyaku(intLine).gintKYA3_SYO_CD
            .gudtSubData.intKYA3_SYO_NIN = gudtYoyaku(intLine).gintKYA3_SYO_NIN
            .gudtSubData.intKYA3_SYO_KIN = gudtYoyaku(intLine).gintKYA3_SYO_KIN
            .gudtSubData.intKYA3_MAI_KIN = gudtYoyaku(intLine).gintKYA3_MAI_KIN
            .gudtSubData.intTEN_NIN = gudtYoyaku(intLine).gintTEN_NIN
            .gudtSubData.intTEN_SYO_CD = gudtYoyaku(intLine).gintTEN_SYO_CD
            .gudtSubData.intTEN_SYO_NIN = gudtYoyaku(intLine).gintTEN_SYO_NIN
            .gudtSubData.intTEN_SYO_KIN = gudtYoyaku(intLine).gintTEN_SYO_KIN
            .gudtSubData.intTEN_MAI_KIN = gudtYoyaku(intLine).gintTEN_MAI_KIN
            .gudtSubData.intJYO_NIN = gudtYoyaku(intLine).gintJYO_NIN
            .gudtSubData.intJYO_SYO_CD = gudtYoyaku(intLine).gintJYO_SYO_CD
            .gudtSubData.intJYO_SYO_NIN = gudtYoyaku(intLine).gintJYO_SYO_NIN
            .gudtSubData.intJYO_SYO_KIN = gudtYoyaku(intLine).gintJYO_SYO_KIN
            .gudtSubData.intJYO_MAI_KIN = gudtYoyaku(intLine).gintJYO_MAI_KIN
            .gudtSubData.intTA_NIN = gudtYoyaku(intLine).gintTA_NIN
            .gudtSubData.intTA_SYO_CD = gudtYoyaku(intLine).gintTA_SYO_CD
            .gudtSubData.intTA_SYO_NIN = gudtYoyaku(intLine).gintTA_SYO_NIN
            .gudtSubData.intTA_SYO_KIN = gudtYoyaku(intLine).gintTA_SYO_KIN
            .gudtSubData.intTA_MAI_KIN = gudtYoyaku(intLine).gintTA_MAI_KIN
            .gudtSubData.strMEMO1 = gudtYoyaku(intLine).gstrMEMO1
            .gudtSubData.strMEMO2 = gudtYoyaku(intLine).gstrMEMO2
            .gudtSubData.strMEMO3 = gudtYoyaku(intLine).gstrMEMO3
            .gudtSubData.intBUS_CD = gudtYoyaku(intLine).gintBUS_CD
            .gudtSubData.intBUS_DAI = gudtYoyaku(intLine).gintBUS_DAI
            .gudtSubData.lngTEN_CD = gudtYoyaku(intLine).glngTEN_CD
            .gudtSubData.strRENRAKU = gudtYoyaku(intLine).gstrRENRAKU
            .gudtSubData.strREN_TEL = gudtYoyaku(intLine).gstrREN_TEL
            .gudtSubData.intTANTO = gudtYoyaku(intLine).gintTANTO
            .gudtSubData.intSYUDAN = gudtYoyaku(intLine).gintSYUDAN
            .gudtSubData.intHENKOU_D = gudtYoyaku(intLine).gintHENKOU_D
            .gudtSubData.intHENKOU_T = gudtYoyaku(intLine).gintHENKOU_T
        End With

    End Sub
    ''' <summary>
    ''' Builds a candidate number as the usage date times 10000 plus the last four digits of a
    ''' shared counter. The loop keeps drawing new candidates while FncYoyaku_SEQ_Check reports that
    ''' the candidate already exists.
    ''' </summary>
    Private Function FncNewSeq_Get(ByVal intR_Date As Integer) As Long
        FncNewSeq_Get = 0
        Dim blnOK As Boolean
        Dim intSeq As Integer
        Dim lngSEQ As Long

        blnOK = True
        If intR_Date = 0 Then
            ' A missing usage date falls back to today's date in yyyyMMdd form.
            intR_Date = CInt(Format(Now, "yyyyMMdd"))
        End If

        Do
            '予約ＳＥＱ取得
            gobjCommDB.pfcGetYoyakuSEQ_999()
            intSeq = gobjCommDB.mintYoyakuSEQ_999 Mod 10000
            ' The 10000L literal forces Long arithmetic, since an eight-digit date times 10000 is
            ' far beyond the Integer range. For example, counter 123456 leaves serial 3456, giving
            ' the date followed by 3456.
            lngSEQ = intR_Date * 10000L + intSeq

            With gobjYoyaku
                .gintKAISYA = gintIni会社
                .glngSEQ = lngSEQ
                ' The loop ends on the first candidate the check does not find. That candidate is
                ' returned and also left in gobjYoyaku.glngSEQ.
                If .FncYoyaku_SEQ_Check = True Then
                Else
                    blnOK = False
                End If
            End With
        Loop While blnOK = True

        FncNewSeq_Get = lngSEQ

    End Function

    ''' <summary>
    ''' Resets the screen to its idle state. It shows whether the CSV has a kind row and a header
    ''' row, blanks the file name and all counters, sets the function-key flags, and clears the
    ''' footer message and progress bar.
    ''' </summary>
    Public Sub sub画面初期化()

        lblTiTle.Text = gstrH7832RSTitle.Trim

        ' A flag value of 1 means the kind row is present, and the kind text is appended when
        ' gstr種別 is not empty.
        If gint1LineFlag = 1 Then
            If gstr種別 = "" Then
                lbl種別.Text = "種別の行があります。"
            Else
                lbl種別.Text = "種別の行があります。種別は : " & gstr種別 & " です。 "
            End If
        Else
            lbl種別.Text = "種別の行はありません。"
        End If
        If gint2LineFlag = 1 Then
            lblヘッド.Text = "ヘッドの行があります。"
        Else
            lblヘッド.Text = "ヘッドの行はありません。"
        End If

        txtCSV_File.Text = ""
        lblRead_Co.Text = ""
        lblOK_Co.Text = ""
        lblNG_Co.Text = ""
        lblSyori_Co.Text = ""
        lblTouroku_Co.Text = ""

        ' All Fkey entries are assigned before subFkey_Function is called. Keys 1, 3, 9, 11, 13,
        ' 17 and 21 are set True, and keys 5 through 8, 10 and 12 are set False.
        Fkey(1) = True
        Fkey(3) = True
        Fkey(5) = False
        Fkey(6) = False
        Fkey(7) = False
        Fkey(8) = False
        Fkey(10) = False
        Fkey(9) = True
        Fkey(11) = True
        Fkey(12) = False
        Fkey(13) = True
        Fkey(17) = True
        Fkey(21) = True

        Call subFkey_Function()

        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)
        ' Both progress values are zeroed before mode 6 redraws the bar, so it shows as empty.
        CntFP.mcntFPintPbar(0) = 0
        CntFP.mcntFPintPbar(1) = 0
        'Terminalは引数に設定せず、カレントで判断する。
        CntFP.cntsubFP_Disp(6)

    End Sub

    ''' <summary>
    ''' Holds one string per reservation item, along with title, kind, header, report header and
    ''' printer entries. Every member is a String, so numeric items held here need converting before
    ''' use.
    ''' </summary>
    Public Structure XmlData
        Public Xml名称 As String
        Public Xmlタイトル As String
        Public Xml種別 As String
        Public Xmlヘダー As String
        Public Xml店舗 As String
        Public Xml予約番号 As String
        Public Xml履歴番号 As String
        Public Xml予約区分 As String
        Public Xml確定区分 As String
        Public Xml利用日 As String
        Public Xml利用時間 As String
        Public Xml番号 As String
        Public Xml客数 As String
        Public Xml旅行会社 As String
        Public Xml都道府県 As String
        Public Xml旅行担当者 As String
        Public Xml手配会社 As String
        Public Xml手配担当 As String
        Public Xml案内所 As String
        Public Xmlシコード As String
        Public Xmlシ開始 As String
        Public Xmlシ終了 As String
        Public Xml団体1 As String
        Public Xml団体2 As String
        Public Xml団体3 As String
        Public Xml摘要1 As String
        Public Xml摘要1名 As String
        Public Xmlタイプ As String
        Public Xmlパターン As String
        Public Xml場所 As String
        Public Xml前泊 As String
        Public Xml当泊 As String
        Public Xml摘要2 As String
        Public Xml摘要2名 As String
        Public Xml会計コード As String
        Public Xmlステータス As String
        Public Xml会計確定 As String
        Public Xml利用開始 As String
        Public Xml利用終了 As String
        Public Xml備考 As String
        Public Xml客1人数 As String
        Public Xml客1コード As String
        Public Xml客1食人数 As String
        Public Xml客1食事 As String
        Public Xml客1内容 As String
        Public Xml客2人数 As String
        Public Xml客2コード As String
        Public Xml客2食人数 As String
        Public Xml客2食事 As String
        Public Xml客2内容 As String
        Public Xml客3人数 As String
        Public Xml客3コード As String
        Public Xml客3食人数 As String
        Public Xml客3食事 As String
        Public Xml客3内容 As String
        Public Xml添乗人数 As String
        Public Xml添乗コード As String
        Public Xml添乗食人数 As String
        Public Xml添乗食事 As String
        Public Xml添乗内容 As String
        Public Xml乗務人数 As String
        Public Xml乗務コード As String
        Public Xml乗務食人数 As String
        Public Xml乗務食事 As String
        Public Xml乗務内容 As String
        Public Xml他人数 As String
        Public Xml他コード As String
        Public Xml他食人数 As String
        Public Xml他食事 As String
        Public Xml他内容 As String
        Public Xmlテメモ1 As String
        Public Xmlテメモ2 As String
        Public Xmlテメモ3 As String
        Public Xmlバス会社 As String
        Public Xmlバス台数 As String
        Public Xml添乗 As String
        Public Xml依頼者名 As String
        Public Xml依頼者電話 As String
        Public Xml受付者 As String
        Public Xml手段 As String
        Public Xml変更日付 As String
        Public Xml変更時間 As String
        Public Xml帳票ヘッダーA As String
        Public Xmlプリンター As String
    End Structure

End Class
