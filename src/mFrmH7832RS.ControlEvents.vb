' Drives the main form from its function-key bar: quitting, resetting, printing or exporting the
' report, choosing and loading a CSV file, running, cancelling, staff lookup, and the settings and
' edit dialogs. CntFP_cntFkey_Down dispatches on the key number, and after each step it switches
' Fkey entries on or off so that choosing a file, loading it and running follow in order. Data
' moves between these routines and the other forms through module-level globals such as
' gobjCommDB, gstrCSV_File_Name, gintOK_Co, gintNG_Co, gintPrintType and gudtYoyaku. The CSV
' export writes a heading line, a column-title line, then one row for each record whose error code
' is nonzero. When the form closes, the last staff member and CSV folders are saved into
' gobjCommDB's settings, and then the shared objects are released.
#Region "コントロール　イベント"
Imports H7832RS.ModH7832RS_Main

Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Export

Partial Public Class mFrmH7832RS
    Inherits System.Windows.Forms.Form

#Region "Eventｺﾝﾄﾛｰﾙ"
    '       Ｆｸﾘｯｸ時処理
    '   Arguments:  ｲﾍﾞﾝﾄｸﾞﾘｯﾄﾞｺｰﾄﾞ
    '   Returns:    
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        Dim intPDF As Integer

        ' One preview variable serves F5, F6 and F7, and each branch creates its own instance. The
        ' output kind reaches the preview through the global gintPrintType rather than through the
        ' form, so it is set before ShowDialog.
        Dim frmPrintPreview As mFrmRptPrint
        ' e is the key number raised by CntFP, and ShiftF5 arrives as 21. Any number not listed
        ' falls into Case Else and does nothing.
        Select Case e
            Case 1                          ' F1:終了処理

                ' Closing the form raises FormClosed, which saves the staff and folder settings
                ' and then releases the shared objects.
                Me.Close()

            Case 3                          ' F3:画面初期化

                sub画面初期化()

            Case 5                          ' F5:帳票印刷

                frmPrintPreview = New mFrmRptPrint
                gintPrintType = 1
                frmPrintPreview.ShowDialog()
                frmPrintPreview = Nothing

            Case 6                          ' F6:帳票PDF

                frmPrintPreview = New mFrmRptPrint
                gintPrintType = 2
                ' F6 puts message 24 in the function panel before the modal preview opens and
                ' message 25 after it returns. If FncGET_MSG returns False, the earlier text stays
                ' and is simply redisplayed.
                With gobjCommDB
                    If .FncGET_MSG(24, 24) = True Then
                        Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                Me.CntFP.cntsubFP_Disp(5)
                ' Refresh paints the first message at once, because ShowDialog blocks this thread
                ' until the preview closes.
                Me.CntFP.Refresh()
                frmPrintPreview.ShowDialog()
                frmPrintPreview = Nothing
                With gobjCommDB
                    If .FncGET_MSG(25, 25) = True Then
                        Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                Me.CntFP.cntsubFP_Disp(5)

            Case 7                          ' F7:ＰDF書出し

                frmPrintPreview = New mFrmRptPrint
                With gobjCommDB
                    If .FncGET_MSG(28, 28) = True Then
                        Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                Me.CntFP.cntsubFP_Disp(5)
                ' The preview opens with type 3 only when FncPDFFile_Out returns 0. Any other
                ' result skips it.
                intPDF = FncPDFFile_Out()
                If intPDF = 0 Then
                    gintPrintType = 3
                    frmPrintPreview.ShowDialog()
                    frmPrintPreview = Nothing
                End If

            Case 8                          ' F8:ＣＳＶ書き出し

                ' Whatever message the export routine leaves in the panel is cleared right after
                ' it returns, so the panel ends up empty.
                Call subＣＳＶ書出処理()
                Me.CntFP.mcntFPstrMsg = ""
                Me.CntFP.cntsubFP_Disp(5)

            Case 9                          ' F9:詳細

                ' F9 opens the edit form read-only. F9 and ShiftF5 both open it, and only ShiftF5
                ' lets it change the screen definitions.
                Dim frmDetail As FrmH7832RS_変更 = New FrmH7832RS_変更
                frmDetail.gblnRead_only = True
                frmDetail.ShowDialog()
                frmDetail = Nothing
                Me.CntFP.cntsubFP_Disp(1)

            Case 11                         ' F11:ファイル

                ' F11 lets the user choose a file. A failure or cancel resets the whole screen. On
                ' success the file name and its row count are shown, for example 1234 becomes
                ' "1,234".
                If FncCSV検索処理() = False Then
                    Call sub画面初期化()
                Else
                    Me.txtCSV_File.Text = gstrCSV_File_Name
                    Me.lblRead_Co.Text = Format(gintCSV_File_Co, "#,##0")

                    ' After a file is chosen, only keys 1, 3 and 10 are left on in this list.
                    ' subFkey_Function applies the flags, and focus goes to key 10 so that loading
                    ' comes next.
                    Me.Fkey(1) = True
                    Me.Fkey(3) = True
                    Me.Fkey(5) = False
                    Me.Fkey(6) = False
                    Me.Fkey(7) = False
                    Me.Fkey(8) = False
                    Me.Fkey(9) = False

                    Me.Fkey(10) = True
                    Me.Fkey(9) = False
                    Me.Fkey(11) = False
                    Me.Fkey(12) = False
                    Me.Fkey(13) = False
                    Me.Fkey(21) = False
                    Me.Fkey(17) = False
                    Call subFkey_Function()
                    Me.CntFP.cntsubFP_Focus(10)
                End If

            Case 10                         ' F10:読込

                ' F10 loads the file name kept in gstrCSV_File_Name by F11. A failure resets the
                ' screen, as in F11.
                If FncCSV読込処理(gstrCSV_File_Name) = False Then
                    Call sub画面初期化()
                Else
                    Me.lblOK_Co.Text = Format(gintOK_Co, "#0")
                    Me.lblNG_Co.Text = Format(gintNG_Co, "#0")

                    Me.Fkey(1) = True
                    Me.Fkey(3) = True
                    ' Keys 5 to 8 (print, PDF, PDF out and CSV out, as the case comments show) are
                    ' switched on only when at least one row failed. For example, 10 passed and 2
                    ' failed turns keys 5 to 8 on, and so does key 12.
                    If gintNG_Co = 0 Then
                        Me.Fkey(5) = False
                        Me.Fkey(6) = False
                        Me.Fkey(7) = False
                        Me.Fkey(8) = False
                    Else
                        Me.Fkey(5) = True
                        Me.Fkey(6) = True
                        Me.Fkey(7) = True
                        Me.Fkey(8) = True
                    End If
                    Me.Fkey(10) = False
                    Me.Fkey(9) = False
                    Me.Fkey(11) = False
                    ' Key 12 is switched on only when some row passed, so a file where every row
                    ' failed cannot be run.
                    If gintOK_Co = 0 Then
                        Me.Fkey(12) = False
                    Else
                        Me.Fkey(12) = True
                    End If
                    Me.Fkey(13) = False
                    Me.Fkey(21) = False
                    Me.Fkey(17) = False
                    Call subFkey_Function()
                    Me.CntFP.cntsubFP_Focus(12)
                End If

            Case 12                         ' F12:実行

                Call sub実行処理()

            Case 13                         ' F13:取消

                ' mblnChk_Cancel is set before the lookup dialog, so subTANTO_Get skips its check
                ' unless a staff member is actually chosen there.
                Me.mblnChk_Cancel = True
                Call subHome_Key_Down(0)

            Case 17                         ' F17:設定

                ' The settings form is modal. The panel is redrawn in mode 1 after it closes, as
                ' after F9.
                Dim frmSetup As FrmH7832RS_設定 = New FrmH7832RS_設定
                frmSetup.ShowDialog()
                frmSetup = Nothing
                Me.CntFP.cntsubFP_Disp(1)

            Case 21                         ' ShiftF5

                ' Each field of this form's mXml画面定義 is copied one by one into the edit form's own
                ' copy, so the edit form starts from the current definitions. A field added to the
                ' definition has to be added here as well, or the edit form keeps whatever its
                ' copy already holds.
                Dim frmR As FrmH7832RS_変更 = New FrmH7832RS_変更
                frmR.mXml画面定義.Xml名称 = mXml画面定義.Xml名称                             'Ｘｍｌ名称
                frmR.mXml画面定義.Xmlタイトル = mXml画面定義.Xmlタイトル                     'タイトル
                frmR.mXml画面定義.Xml種別 = mXml画面定義.Xml種別                             '種別
                frmR.mXml画面定義.Xmlヘダー = mXml画面定義.Xmlヘダー                         'ヘダー
                frmR.mXml画面定義.Xml店舗 = mXml画面定義.Xml店舗                             '取込店舗
                frmR.mXml画面定義.Xml予約番号 = mXml画面定義.Xml予約番号
                frmR.mXml画面定義.Xml履歴番号 = mXml画面定義.Xml履歴番号
                frmR.mXml画面定義.Xml予約区分 = mXml画面定義.Xml予約区分
                frmR.mXml画面定義.Xml確定区分 = mXml画面定義.Xml確定区分
                frmR.mXml画面定義.Xml利用日 = mXml画面定義.Xml利用日
                frmR.mXml画面定義.Xml利用時間 = mXml画面定義.Xml利用時間
                frmR.mXml画面定義.Xml番号 = mXml画面定義.Xml番号
                frmR.mXml画面定義.Xml客数 = mXml画面定義.Xml客数
                frmR.mXml画面定義.Xml旅行会社 = mXml画面定義.Xml旅行会社
                frmR.mXml画面定義.Xml都道府県 = mXml画面定義.Xml都道府県
                frmR.mXml画面定義.Xml旅行担当者 = mXml画面定義.Xml旅行担当者
                frmR.mXml画面定義.Xml手配会社 = mXml画面定義.Xml手配会社
                frmR.mXml画面定義.Xml手配担当 = mXml画面定義.Xml手配担当
                frmR.mXml画面定義.Xml案内所 = mXml画面定義.Xml案内所
                frmR.mXml画面定義.Xmlシコード = mXml画面定義.Xmlシコード
                frmR.mXml画面定義.Xmlシ開始 = mXml画面定義.Xmlシ開始
                frmR.mXml画面定義.Xmlシ終了 = mXml画面定義.Xmlシ終了
                frmR.mXml画面定義.Xml団体1 = mXml画面定義.Xml団体1
                frmR.mXml画面定義.Xml団体2 = mXml画面定義.Xml団体2
                frmR.mXml画面定義.Xml団体3 = mXml画面定義.Xml団体3
                frmR.mXml画面定義.Xml摘要1 = mXml画面定義.Xml摘要1
                frmR.mXml画面定義.Xml摘要1名 = mXml画面定義.Xml摘要1名
                frmR.mXml画面定義.Xmlタイプ = mXml画面定義.Xmlタイプ
                frmR.mXml画面定義.Xmlパターン = mXml画面定義.Xmlパターン
                frmR.mXml画面定義.Xml場所 = mXml画面定義.Xml場所
                frmR.mXml画面定義.Xml前泊 = mXml画面定義.Xml前泊
                frmR.mXml画面定義.Xml当泊 = mXml画面定義.Xml当泊
                frmR.mXml画面定義.Xml摘要2 = mXml画面定義.Xml摘要2
                frmR.mXml画面定義.Xml摘要2名 = mXml画面定義.Xml摘要2名
                frmR.mXml画面定義.Xml会計コード = mXml画面定義.Xml会計コード
                frmR.mXml画面定義.Xmlステータス = mXml画面定義.Xmlステータス
                frmR.mXml画面定義.Xml会計確定 = mXml画面定義.Xml会計確定
                frmR.mXml画面定義.Xml利用開始 = mXml画面定義.Xml利用開始
                frmR.mXml画面定義.Xml利用終了 = mXml画面定義.Xml利用終了
                frmR.mXml画面定義.Xml備考 = mXml画面定義.Xml備考
                frmR.mXml画面定義.Xml客1人数 = mXml画面定義.Xml客1人数
                frmR.mXml画面定義.Xml客1コード = mXml画面定義.Xml客1コード
                frmR.mXml画面定義.Xml客1食人数 = mXml画面定義.Xml客1食人数
                frmR.mXml画面定義.Xml客1食事 = mXml画面定義.Xml客1食事
                frmR.mXml画面定義.Xml客1内容 = mXml画面定義.Xml客1内容
                frmR.mXml画面定義.Xml客2人数 = mXml画面定義.Xml客2人数
                frmR.mXml画面定義.Xml客2コード = mXml画面定義.Xml客2コード
                frmR.mXml画面定義.Xml客2食人数 = mXml画面定義.Xml客2食人数
                frmR.mXml画面定義.Xml客2食事 = mXml画面定義.Xml客2食事
                frmR.mXml画面定義.Xml客2内容 = mXml画面定義.Xml客2内容
                frmR.mXml画面定義.Xml客3人数 = mXml画面定義.Xml客3人数
                frmR.mXml画面定義.Xml客3コード = mXml画面定義.Xml客3コード
                frmR.mXml画面定義.Xml客3食人数 = mXml画面定義.Xml客3食人数
                frmR.mXml画面定義.Xml客3食事 = mXml画面定義.Xml客3食事
                frmR.mXml画面定義.Xml客3内容 = mXml画面定義.Xml客3内容
                frmR.mXml画面定義.Xml添乗人数 = mXml画面定義.Xml添乗人数
                frmR.mXml画面定義.Xml添乗コード = mXml画面定義.Xml添乗コード
                frmR.mXml画面定義.Xml添乗食人数 = mXml画面定義.Xml添乗食人数
                frmR.mXml画面定義.Xml添乗食事 = mXml画面定義.Xml添乗食事
                frmR.mXml画面定義.Xml添乗内容 = mXml画面定義.Xml添乗内容
                frmR.mXml画面定義.Xml乗務人数 = mXml画面定義.Xml乗務人数
                frmR.mXml画面定義.Xml乗務コード = mXml画面定義.Xml乗務コード
                frmR.mXml画面定義.Xml乗務食人数 = mXml画面定義.Xml乗務食人数
                frmR.mXml画面定義.Xml乗務食事 = mXml画面定義.Xml乗務食事
                frmR.mXml画面定義.Xml乗務内容 = mXml画面定義.Xml乗務内容
                frmR.mXml画面定義.Xml他人数 = mXml画面定義.Xml他人数
                frmR.mXml画面定義.Xml他コード = mXml画面定義.Xml他コード
                frmR.mXml画面定義.Xml他食人数 = mXml画面定義.Xml他食人数
                frmR.mXml画面定義.Xml他食事 = mXml画面定義.Xml他食事
                frmR.mXml画面定義.Xml他内容 = mXml画面定義.Xml他内容
                frmR.mXml画面定義.Xmlテメモ1 = mXml画面定義.Xmlテメモ1
                frmR.mXml画面定義.Xmlテメモ2 = mXml画面定義.Xmlテメモ2
                frmR.mXml画面定義.Xmlテメモ3 = mXml画面定義.Xmlテメモ3
                frmR.mXml画面定義.Xmlバス会社 = mXml画面定義.Xmlバス会社
                frmR.mXml画面定義.Xmlバス台数 = mXml画面定義.Xmlバス台数
                frmR.mXml画面定義.Xml添乗 = mXml画面定義.Xml添乗
                frmR.mXml画面定義.Xml依頼者名 = mXml画面定義.Xml依頼者名
                frmR.mXml画面定義.Xml依頼者電話 = mXml画面定義.Xml依頼者電話
                frmR.mXml画面定義.Xml受付者 = mXml画面定義.Xml受付者
                frmR.mXml画面定義.Xml手段 = mXml画面定義.Xml手段
                frmR.mXml画面定義.Xml変更日付 = mXml画面定義.Xml変更日付
                frmR.mXml画面定義.Xml変更時間 = mXml画面定義.Xml変更時間
                frmR.mXml画面定義.Xml帳票ヘッダーA = mXml画面定義.Xml帳票ヘッダーA
                frmR.mXml画面定義.Xmlプリンター = mXml画面定義.Xmlプリンター

                ' Unlike F9, the edit form opens writable here, and it can report changes through
                ' gblnSetFlag.
                frmR.gblnRead_only = False
                frmR.ShowDialog()
                ' The saved definitions are read back and the screen is reset only when the edit form
                ' reports gblnSetFlag True. Closing it without that leaves the current file name and
                ' counts on screen.
                If frmR.gblnSetFlag = True Then
                    Call subXml_画面定義_Read()
                    Call sub画面初期化()
                End If
                frmR = Nothing
                Me.CntFP.cntsubFP_Disp(1)

            Case Else

                'Ｆキー以外のファンクション（ｶｰｿﾙ移動以外）
        End Select
        e = 0
    End Sub                                             'イベント - ＣｎｔＦＰ_cntFkey_Down
#End Region

#Region "F1 ; 終了"
#End Region

#Region "F6 ; 帳票印刷"

#End Region

#Region "F7 ; ＣＳＶ出力"
#End Region

    Private Sub sub処理区分画面設定()

    End Sub

#Region "Sub,Function"

    '       HomeKey押下処理
    '   Arguments:    ｇｒｉｄ
    '   Returns:    
    Private Sub subHome_Key_Down(ByVal intTag As Integer)

        ' intTag indexes gudt項目Data, and that entry's intColam chooses which master the lookup
        ' dialog searches. Every call in this file passes 0, so entry 0 decides.
        Dim intMaster As Integer = gudt項目Data(intTag).intColam
        ' The lookup form gets the shared gobjCommDB and its open connection, so it runs its
        ' queries on the same database session.
        Dim objFormMASTER_GET As New frmMASTER_GET.mfrmMASTER_GET                     'ﾏｽﾀｰ検索
        With objFormMASTER_GET
            .mobjCmn = gobjCommDB                           'ｸﾗｽのｲﾝｽﾀﾝｽ変数設定
            .mcnnMate = gobjCommDB.mcnnMate                 'DBｺﾈｸｼｮﾝ設定
            .mblnInCond1_Flag = False                       '第１条件指定ﾌﾗｸﾞ　True：有り　False：無し
            .mstrInCond1_Name = ""                          '第１条件項目名称　"""の場合は条件無し
            .mlngInCond1_From = 0                          '第１条件コード（自）
            .mlngInCond1_To = 0                          '第１条件コード（至）
            .mblnInCond2_Flag = False                       '第２条件指定ﾌﾗｸﾞ　True：有り　False：無し
            .mstrInCond2_Name = ""                          '第２条件項目名称　"""の場合は条件無し
            .mlngInCond2_From = 0                          '第２条件コード（自）
            .mlngInCond2_To = 0                          '第２条件コード（至）

            .mintInMaster = intMaster
            .mintInKaisya = gintIni会社

            ' The cancel flag is raised before the dialog opens, and only the staff branch (master
            ' 14) lowers it again. Any other outcome leaves subTANTO_Get skipping its check.
            Me.mblnChk_Cancel = True
            ' The dialog grows to 500 high with one condition and to 525 with two. With both flags
            ' set False above, it keeps its own height.
            If .mblnInCond1_Flag = True Then
                .Height = 500
                If .mblnInCond2_Flag = True Then
                    .Height = 525
                End If
            End If
            .ShowDialog()
            ' mblnOutFlag True means an entry was chosen. For master 14 the code goes into header
            ' slot 8 as four digits, so 7 becomes "0007", and it is then checked with the password
            ' required.
            If objFormMASTER_GET.mblnOutFlag = True Then
                Select Case .mintInMaster
                    Case 14
                        '担当者入力後処理
                        Me.CntHP.mcntHP_NAME(8) = Format(.mlngOutCD, "0000")
                        Me.mblnChk_Cancel = False
                        Call subTANTO_Get(True)
                        ' Focus moves to the next tab stop, wrapping around, and the key states
                        ' are then reapplied for the new state.
                        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        Call subFkey_Function()

                    Case 25
                End Select
            Else
                ' When nothing is chosen and the call came with tag 0, only the key states are
                ' reapplied. The header stays as it was.
                If intTag = 0 Then  '空行時
                    Call subFkey_Function()
                End If
            End If
        End With
        objFormMASTER_GET = Nothing

    End Sub

#End Region

#Region "担当者処理"
    '       担当者コード入力後処理

    Private Sub subTANTO_Get(ByVal blnCheck As Boolean)
        Dim blnRtn As Boolean
        Dim lngCD As Long

        ' The error flag starts True and only subTANTO_OK clears it, so every path that does not
        ' accept a staff member leaves it set.
        mblnERR_On = True
        ' With the cancel flag up, no lookup is done. The header is redrawn and the flag is
        ' lowered at the end.
        If Me.mblnChk_Cancel = True Then
        Else
            ' The header text is converted to Long implicitly, so "0007" becomes 7. Text that is
            ' not numeric makes this conversion throw.
            lngCD = Me.CntHP.mcntHP_NAME(8)
            gobjTanto.mintKAISYA = gintIni会社
            gobjTanto.mlngCD = lngCD
            ' The check runs against the company read from the ini settings together with the
            ' entered code. The staff record it loads supplies the password, name and level used
            ' below.
            blnRtn = gobjTanto.fncTANTO_Check()
            If blnRtn = True Then
                ' With blnCheck False the staff member is accepted without a password. With True,
                ' a password is asked only when the stored one is nonzero.
                If blnCheck = False Then
                    Call subTANTO_OK(lngCD)
                Else
                    If gobjTanto.mintPassWord = 0 Then
                        Call subTANTO_OK(lngCD)
                    Else
                        ' The shared password dialog is shown modally. Afterwards the number it
                        ' holds is compared with the staff member's stored password.
                        gobjPassWord.ShowDialog()
                        If gobjTanto.mintPassWord = gobjPassWord.mintPassWord Then
                            Call subTANTO_OK(lngCD)
                        Else
                            MsgBox("パスワードが違います。担当者入力できません")
                            mblnERR_On = True
                            ' A wrong password reopens the lookup, and that lookup can call this
                            ' routine again. The cycle repeats until a valid choice is made or the
                            ' user cancels.
                            Call subHome_Key_Down(0)
                        End If
                    End If
                End If
            Else
                ' An unknown code writes the not-registered text into name slot 9 and reopens the
                ' lookup, as for a wrong password.
                Me.CntHP.mcntHP_NAME(9) = "担当者未登録"
                mblnERR_On = True
                Call subHome_Key_Down(0)
            End If
        End If
        ' The header is redrawn and the cancel flag is lowered here on every path, so the next
        ' entry is checked normally.
        Me.CntHP.mcntHP_Disp()
        Me.mblnChk_Cancel = False
    End Sub

    Private Sub subTANTO_OK(ByVal lngTANTO As Long)
        ' The accepted code is written back as five digits, so 7 becomes "00007". It replaces the
        ' four-digit form set by the lookup.
        Me.CntHP.mcntHP_NAME(8) = Format(lngTANTO, "00000")
        Me.CntHP.mcntHP_NAME(9) = gobjTanto.mstrTANTO_Name
        ' These globals are what FormClosed saves as the default staff member and level for the
        ' next start.
        glngIni担当者 = lngTANTO
        gintIni担当Level = gobjTanto.mintLevel
        mblnERR_On = False
    End Sub
#End Region
    Private Sub mFrmH7832RS_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' The settings are filled in before psb共通終了 runs. The connection is closed only if
        ' mblnDBOpen records that it was opened. Once the globals are set to Nothing, no code that
        ' uses them may run.
        gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "00000")
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast
        gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast = gstrIniCSV_READ_PATHLast
        gobjCommDB.psb共通終了()
        If mblnDBOpen = True Then
            gobjCommDB.mcnnMate.Close()
        End If
        gobjCommDB = Nothing
        gobjTenpo = Nothing
        gobjTanto = Nothing
        gobjSystm = Nothing
        gobjSname = Nothing
        gobjRyokou = Nothing
        gobjTehai = Nothing
        gobjAnnai = Nothing
        gobjTenjyo = Nothing
        gobjRyouri = Nothing
        gobjHotel = Nothing
        gobjBus = Nothing
        gobjYoyaku = Nothing
        gobjPassWord = Nothing
    End Sub
#Region "ＣＳＶ出力"
    Private Sub subＣＳＶ書出処理()
        Dim intCSV_Status As Integer                        '出力時の状況

        With gobjCommDB
            If .FncGET_MSG(26, 26) = True Then                 'CSV ファイルを作成しています
                Me.CntFP.mcntFPstrMsg = .mstrMsg_1
            End If
        End With
        Me.CntFP.cntsubFP_Disp(5)

        ' The title and file name drop full-width and half-width spaces from gHeaderTitle. For
        ' example "AB CD" gives the name "ABCD_" + gstrPGMID + ".csv".
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") + "ＣＳＶ書出し"
        ' When gintIniCSV_WRITE_Last is 1, the save dialog starts in the last folder used.
        ' Otherwise it starts in the default folder.
        If gintIniCSV_WRITE_Last = 1 Then
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATHLast         'CSV出力規定pathセット
        Else
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATH         'CSV出力規定pathセット
        End If
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") +
                                            "_" + gstrPGMID + ".csv"
        gobjCommDB.mstrCSV_Write_Filter = "CSVファイル(*.csv)|*.CSV"                  'CSVﾌｧｲﾙ表示
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".CSV"                          'CSVﾁｪｯｸ
        ' The status this call leaves decides the branch below, and only status 0 goes on to write
        ' anything.
        gobjCommDB.pfcCSV_Write_Main()

        intCSV_Status = gobjCommDB.mintCSV_Write_Status

        If intCSV_Status = 0 Then               'ＣＳＶファイルを作成しました。
            'ヘッダ
            If fncCSV_Write_Head() = True Then
                If fncCSV_Write_Item() = True Then
                    With gobjCommDB
                        If .FncGET_MSG(27, 27) = True Then                 'ＣＳＶファイルを作成しました。
                            Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With
                    Me.CntFP.cntsubFP_Disp(5)
                    gstrIniCSV_WRITE_PATHLast = gobjCommDB.mstrCSV_Write_Path

                End If
            End If
        ElseIf intCSV_Status = 1 Then 'キャンセル
            With gobjCommDB
                If .FncGET_MSG(21, 21) = True Then              'キャンセルボタンが押されました
                    Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Me.CntFP.cntsubFP_Disp(5)
        ElseIf intCSV_Status = 2 Then 'アクセスできないか、無効なディレクトリです
            With gobjCommDB
                If .FncGET_MSG(22, 22) = True Then              'アクセスできないか、無効なディレクトリ
                    Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Me.CntFP.cntsubFP_Disp(5)
        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then              'ＣＳＶファイル作成に失敗しました
                    Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Me.CntFP.cntsubFP_Disp(5)

        End If
    End Sub
    Private Function fncCSV_Write_Head() As Boolean
        Dim strWrite_Buffer As String

        ' The first line is the spaceless title followed by the program ID in brackets. This first
        ' write passes False as the second argument, and every later write passes True.
        strWrite_Buffer = Replace(Replace(gHeaderTitle, "　", ""), " ", "") + "(" + gstrPGMID + ")" + vbCrLf

        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, False, strWrite_Buffer) = True Then
            ' The title line is written only after the heading succeeds. Each failure has already
            ' shown its own message box.
            If fncCSV_Write_Title() = True Then
                fncCSV_Write_Head = True
            Else
                fncCSV_Write_Head = False
            End If
        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then              'ＣＳＶファイル作成に失敗しました
                    MsgBox(.mstrMsg_1)
                End If
            End With
            fncCSV_Write_Head = False
        End If

    End Function

    Private Function fncCSV_Write_Title() As Boolean
        Dim strsplit(7) As String
        Dim strTitle_Buffer As String

        strsplit(1) = gudt帳票ヘッダー項目Data(1).mstrHeaderNm1
        strsplit(2) = gudt帳票ヘッダー項目Data(1).mstrHeaderNm2
        strsplit(3) = gudt帳票ヘッダー項目Data(1).mstrHeaderNm3
        strsplit(4) = gudt帳票ヘッダー項目Data(1).mstrHeaderNm4
        strsplit(5) = gudt帳票ヘッダー項目Data(1).mstrHeaderNm5
        strsplit(6) = gudt帳票ヘッダー項目Data(1).mstrHeaderNm6
        strsplit(7) = gudt帳票ヘッダー項目Data(1).mstrHeaderNm7

        strTitle_Buffer = ""
        ' Only entry 0 builds the title line. It lists names 1 to 5, an empty column, then name 6,
        ' each followed by a comma, for example "A,B,C,D,E,,F,". This layout matches the data
        ' rows.
        With gudt帳票ヘッダー項目Data(0)
            strTitle_Buffer = strTitle_Buffer + .mstrHeaderNm1 + ","
            strTitle_Buffer = strTitle_Buffer + .mstrHeaderNm2 + ","
            strTitle_Buffer = strTitle_Buffer + .mstrHeaderNm3 + ","
            strTitle_Buffer = strTitle_Buffer + .mstrHeaderNm4 + ","
            strTitle_Buffer = strTitle_Buffer + .mstrHeaderNm5 + ",,"
            strTitle_Buffer = strTitle_Buffer + .mstrHeaderNm6 + ","
        End With

        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strTitle_Buffer) = True Then
            fncCSV_Write_Title = True
        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then                  'ＣＳＶファイル作成に失敗しました
                    MsgBox(.mstrMsg_1)
                End If
            End With
            fncCSV_Write_Title = False
        End If

    End Function

    Private Function fncCSV_Write_Item() As Boolean
        Dim intCNTDETAILCT As Integer
        Dim blnRet As Boolean
        Dim strWrite_Buffer As String

        intCNTDETAILCT = 0

        fncCSV_Write_Item = True
        ' The progress bar's maximum is Length - 1 because index 0 is skipped. For example, 11
        ' elements give 10 records and a bar from 0 to 10.
        Me.CntFP.mcntFPintPbar(0) = gudtYoyaku.Length - 1
        Me.CntFP.mcntFPintPbar(1) = 0
        Call Me.CntFP.cntsubFP_Disp(6)

        For intCNTDETAILCT = 1 To gudtYoyaku.Length - 1
            With gudtYoyaku(intCNTDETAILCT)
                strWrite_Buffer = ""

                ' Only records with a nonzero error code are written. The bar moves only on those
                ' rows, so it can stop short of its maximum.
                If .mintERR <> 0 Then
                    strWrite_Buffer = strWrite_Buffer + Format(intCNTDETAILCT, "#0") + ","
                    strWrite_Buffer = strWrite_Buffer + Format(.gintTENPO, "#0") + ","
                    strWrite_Buffer = strWrite_Buffer + Format(.glngSEQ, "#0") + ","
                    strWrite_Buffer = strWrite_Buffer + Format(.gintR_DATE, "#0") + ","
                    ' The three group-name parts are joined with no separator, and the following
                    ' empty column lines up with the title line.
                    strWrite_Buffer = strWrite_Buffer + .gstrDANNAME1 + .gstrDANNAME2 + .gstrDANNAME3 + ",,"
                    ' Commas in the error text become spaces so that the message stays in one
                    ' column. The other fields are written as they are.
                    strWrite_Buffer = strWrite_Buffer + Replace(.mstrErr, ",", " ") + ","

                    blnRet = FncCSV_Write(strWrite_Buffer)

                    ' The first failed write stops the loop and returns False. Rows already
                    ' written stay in the file.
                    If blnRet = False Then
                        fncCSV_Write_Item = False
                        Exit For
                    End If
                    Me.CntFP.mcntFPintPbar(1) = intCNTDETAILCT
                    Call Me.CntFP.cntsubFP_Disp(6)
                End If
            End With
        Next
    End Function

    ''' <summary>
    ''' Returns True unless pfcCSV_Write_Item fails. On failure it returns False after showing
    ''' message 20 in a message box.
    ''' </summary>
    Private Function FncCSV_Write(ByVal strData As String) As Boolean

        FncCSV_Write = True

        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strData) = True Then

        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) = True Then                  'ＣＳＶファイル作成に失敗しました
                    MsgBox(.mstrMsg_1)
                End If
            End With
            FncCSV_Write = False
        End If

    End Function


    Private Function FncCSV検索処理() As Boolean

        FncCSV検索処理 = True

        With gobjCommDB
            .mstrCSV_Read_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") + "ＣＳＶ書出し"
            ' The starting folder follows the same last-used rule as the export, using the
            ' read-side settings.
            If gintIniCSV_READ_Last = 1 Then
                .mstrCSV_Read_Path = gstrIniCSV_READ_PATHLast
            Else
                .mstrCSV_Read_Path = gstrIniCSV_READ_PATH
            End If

            .mstrCSV_Read_File_Name = "*.CSV"
            .mstrCSV_Raed_Name = "*.CSV"

            ' When gintSYS_TYPE is 1, a fixed file name replaces the *.CSV default.
            If .gintSYS_TYPE = 1 Then
                .mstrCSV_Raed_Name = "予約CSV取込_H7832RS.csv"
            End If

            .mstrCSV_Read_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") +
                                            "_" + gstrPGMID + ".csv"

            .pfcCSV_READ_Main()

            ' Status 0 returns the result of checking the chosen file. Statuses 1 and 2 show a
            ' message and return False, and 3 returns False with no message. Any other status
            ' keeps the True set at the start.
            Select Case .mintCSV_Read_Status
                Case 0
                    FncCSV検索処理 = FncCSV_File_Cheak(.mstrCSV_Read_File_Name)
                Case 1
                    With gobjCommDB
                        If .FncGET_MSG(21, 21) = True Then              'キャンセルボタンが押されました
                            Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With
                    Me.CntFP.cntsubFP_Disp(5)
                    FncCSV検索処理 = False

                Case 2
                    With gobjCommDB
                        If .FncGET_MSG(22, 22) = True Then              'アクセスできないか、無効なディレクトリ
                            Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With
                    Me.CntFP.cntsubFP_Disp(5)
                    FncCSV検索処理 = False
                Case 3

                    FncCSV検索処理 = False

            End Select
        End With

    End Function

#End Region
End Class
#End Region
