' Prepares and drives a form that reads data, shows errors and runs a process from function keys.
' Load runs first: it does the common start, opens a database connection or reuses an already open
' one, gives that connection and the DB helper object to every master class, and copies the system
' date and the XML start-up settings into globals. Shown runs next and builds the header and
' function-key panels from those globals. It saves the key-enable flags in Fkey, initialises the
' screen and waits for a valid staff number. KeyDown and KeyUp switch between the plain and Shift
' key sets and pass F1–F24 presses to the panel.
Partial Public Class mFrmH7832RS
    Inherits System.Windows.Forms.Form

    '----------
    '変数宣言
    '----------

    Private Sub mFrmH7832RS_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        '共通部開始処理
        gstrVER = "Ver " & Me.ProductVersion
        ' The start-up path is handed to the DB helper before pfc共通開始 is called, so it is already
        ' set when that call runs.
        gstrAPL_PATH = Application.StartupPath
        gobjCommDB.mstrPATH = gstrAPL_PATH

        ' End stops the process at once when the common start fails, so nothing below runs without
        ' a successful start.
        If gobjCommDB.pfc共通開始(Nothing) = False Then
            MsgBox("プログラム開始できませんでした。強制終了いたします。")
            End
        End If

        'DB Connect
        If mcnnMate.State = ConnectionState.Closed Then
            ' A new connection is opened only when none is open yet.
            If gobjCommDB.pfcDBOpen = False Then          'DB接続失敗で修了
                MsgBox("データベースに接続できませんでした。強制終了いたします。")
                End
            End If
            ' After a fresh open, the form takes its connection from the helper and marks itself
            ' as the owner through mblnDBOpen.
            mcnnMate = gobjCommDB.mcnnMate
            mblnDBOpen = True
        Else
            ' When the form's connection is already open, it is pushed into the helper, so the
            ' helper and every master class share the same connection.
            gobjCommDB.mcnnMate = mcnnMate
            mblnDBOpen = False          '二重起動の場合にはク終了時のクローズを行わない
        End If

        '全共通クラスのDB接続設定
        gobjTenpo.mcnnMate = gobjCommDB.mcnnMate                 '店舗マスタ
        ' These assignments come after the open-or-reuse branch, so each class gets the connection
        ' that branch settled on.
        gobjTanto.mcnnMate = gobjCommDB.mcnnMate                 '担当者マスタ
        gobjSystm.mcnnMate = gobjCommDB.mcnnMate                 'システムマスタ
        gobjSname.mcnnMate = gobjCommDB.mcnnMate                 '支払区分マスタクラス
        gobjRyokou.mcnnMate = gobjCommDB.mcnnMate                '旅行パッケージクラス
        gobjTehai.mcnnMate = gobjCommDB.mcnnMate                 '手配会社マスタクラス
        gobjAnnai.mcnnMate = gobjCommDB.mcnnMate                 '観光案内所マスタクラス
        gobjTenjyo.mcnnMate = gobjCommDB.mcnnMate                '展示会マスタクラス
        gobjRyouri.mcnnMate = gobjCommDB.mcnnMate                '料理マスタクラス
        gobjHotel.mcnnMate = gobjCommDB.mcnnMate                 'ホテルマスタクラス
        gobjBus.mcnnMate = gobjCommDB.mcnnMate                   'BUSマスタクラス
        gobjYoyaku.mcnnMate = gobjCommDB.mcnnMate               '予約管理クラス

        'DB操作クラスの設定
        gobjTenpo.mobjcommDB = gobjCommDB                       '店舗マスタ
        ' Each class also gets the same helper object, which holds the connection just set.
        gobjTanto.mobjcommDB = gobjCommDB                       '担当者マスタ
        gobjSystm.mobjcommDB = gobjCommDB                       'システムマスタ
        gobjSname.mobjcommDB = gobjCommDB                       '支払区分マスタクラス
        gobjRyokou.mobjcommDB = gobjCommDB                      '旅行パッケージクラス
        gobjTehai.mobjcommDB = gobjCommDB                       '手配会社マスタクラス
        gobjAnnai.mobjcommDB = gobjCommDB                       '観光案内所マスタクラス
        gobjTenjyo.mobjcommDB = gobjCommDB                      '展示会マスタクラス
        gobjRyouri.mobjcommDB = gobjCommDB                      '料理マスタクラス
        gobjHotel.mobjcommDB = gobjCommDB                       'ホテルマスタクラス
        gobjBus.mobjcommDB = gobjCommDB                         'BUSマスタクラス
        gobjYoyaku.mobjcommDB = gobjCommDB                     '予約管理クラス

        'システム日付の取得
        gobjCommDB.pfcGetSysdate()
        ' pfcGetSysdate must run before these reads, because the start date and time are taken
        ' from the fields it fills.
        gintSTART_Date = gobjCommDB.mintSYSDATE
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time

        ' The XML start-up settings are copied once into globals, and Shown later formats the
        ' store, terminal and staff values from them for the header.
        gintIni会社 = gobjCommDB.Xml初期設定.Xml会社
        gintIni店舗 = gobjCommDB.Xml初期設定.Xml店舗
        gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
        gintIni端末 = gobjCommDB.Xml初期設定.Xml端末
        gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
        glngIni担当者 = gobjCommDB.Xml初期設定.Xml担当者
        gintIni複数起動 = gobjCommDB.Xml初期設定.Xml複数起動
        gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル
        gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH
        gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast
        gintIniCSV_READ_Last = gobjCommDB.Xml初期設定.XmlCSV_READ_Last
        gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH
        gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast
        gintIniCSV_WRITE_Last = gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last
        gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH
        gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH
        gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH
        gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG
        gintIni端末Level = gobjCommDB.Xml初期設定.Xml端末Level
        gintIni担当Level = gobjCommDB.Xml初期設定.Xml担当Level
        gintIniメンテMode = gobjCommDB.Xml初期設定.XmlメンテMode
        gblnIni実行chk = gobjCommDB.Xml初期設定.Xml実行チェック
        gintIniSuperPassWord = gobjCommDB.Xml初期設定.XmlSuperPassWord
        gintIniPrintNo = gobjCommDB.Xml初期設定.XmlPrintNo
        gintIni検索 = gobjCommDB.Xml初期設定.Xml検索
        gintIni処理店舗 = gobjCommDB.Xml初期設定.Xml処理店舗
        gstrIniプリンター = gobjCommDB.Xml初期設定.Xmlプリンター
        gintIni週開始曜日 = gobjCommDB.Xml初期設定.Xml週開始曜日
        gintIni下代表示 = gobjCommDB.Xml初期設定.Xml下代表示
        gintIniTotalPage = gobjCommDB.Xml初期設定.XmlTotalPage
    End Sub
    ''' <summary>
    ''' Shown runs after Load, so the globals and connection set there are ready when this handler
    ''' runs.
    ''' </summary>
    Private Sub FrmH7832RS_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Dim intI As Integer

        'マスターの定義読込
        subXml_画面定義_Read()
        '
        Me.Text = " "
        '
        'ヘッドパネル、ファンクションパネルの初期処理
        CntHP.mcntHP_Init()
        CntFP.mcntFP_Init()
        '
        'ヘッドパネルセット
        CntHP.mcntHP_NAME(0) = gHeaderTitle
        CntHP.mcntHP_NAME(1) = gstrPGMID
        CntHP.mcntHP_NAME(2) = gstrVER
        CntHP.mcntHP_NAME(3) = "店舗番号:"
        ' "####0" always shows at least one digit, so 0 gives "0" and 123 gives "123".
        CntHP.mcntHP_NAME(4) = Format(gintIni店舗, "####0")
        CntHP.mcntHP_NAME(5) = "端末番号:"
        CntHP.mcntHP_NAME(6) = Format(gintIni端末, "####0")
        CntHP.mcntHP_NAME(7) = "担当者:"               '担当者は後ほどセットする
        ' This is only the default staff number until the selection further down sets the real
        ' one.
        CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")       'デフォールド
        CntHP.mcntHP_Disp()
        'フアンクションキーセット
        CntFP.mcntFPintF_FUNC(0) = True         '入力個数表示
        CntFP.mcntFPintF_FUNC(1) = True         'F1 終了
        CntFP.mcntFPstrL_NAME(1) = "F1"
        CntFP.mcntFPstrB_NAME(1) = "終了"
        CntFP.mcntFPcolBColor(1) = Color.LightCoral
        CntFP.mcntFPcolFColor(1) = Color.Black
        '
        CntFP.mcntFPintF_FUNC(3) = True         'F3 中止
        CntFP.mcntFPstrL_NAME(3) = "F3"
        CntFP.mcntFPstrB_NAME(3) = "中止"
        CntFP.mcntFPcolBColor(3) = Color.LightPink
        CntFP.mcntFPcolFColor(3) = Color.Red
        '
        CntFP.mcntFPintF_FUNC(5) = True         'F5 エラー表示
        CntFP.mcntFPstrL_NAME(5) = "F5"
        CntFP.mcntFPstrB_NAME(5) = "ｴﾗｰ表示"
        CntFP.mcntFPcolBColor(5) = gcolBフリー
        CntFP.mcntFPcolFColor(5) = gcolFフリー
        '
        CntFP.mcntFPintF_FUNC(6) = True         'F6 エラー印字
        CntFP.mcntFPstrL_NAME(6) = "F6"
        CntFP.mcntFPstrB_NAME(6) = "ｴﾗｰ印字"
        CntFP.mcntFPcolBColor(6) = gcolB新規
        CntFP.mcntFPcolFColor(6) = gcolF新規

        CntFP.mcntFPintF_FUNC(7) = True         'F7 エラーPDF
        CntFP.mcntFPstrL_NAME(7) = "F7"
        CntFP.mcntFPstrB_NAME(7) = "ｴﾗｰＰＤＦ"
        CntFP.mcntFPcolBColor(7) = gcolB変更
        CntFP.mcntFPcolFColor(7) = gcolF変更

        CntFP.mcntFPintF_FUNC(8) = True         'F8 エラーCSV
        CntFP.mcntFPstrL_NAME(8) = "F8"
        CntFP.mcntFPstrB_NAME(8) = "ｴﾗｰＣＳＶ"
        CntFP.mcntFPcolBColor(8) = gcolB削除
        CntFP.mcntFPcolFColor(8) = gcolF削除
        CntFP.mcntFPintF_FUNC(9) = True         'F9 定義確認
        CntFP.mcntFPstrL_NAME(9) = "F9"
        CntFP.mcntFPstrB_NAME(9) = "定義確認"
        CntFP.mcntFPcolBColor(9) = gcolB印字
        CntFP.mcntFPcolFColor(9) = gcolF印字

        CntFP.mcntFPintF_FUNC(10) = True         'F10 データ読込
        CntFP.mcntFPstrL_NAME(10) = "F10"
        CntFP.mcntFPstrB_NAME(10) = "読込"
        CntFP.mcntFPcolBColor(10) = Color.LightGray
        CntFP.mcntFPcolFColor(10) = Color.Black

        '
        CntFP.mcntFPintF_FUNC(11) = True         'F11 検索
        CntFP.mcntFPstrL_NAME(11) = "F11"
        CntFP.mcntFPstrB_NAME(11) = "検索"
        CntFP.mcntFPcolBColor(11) = Color.LightGray
        CntFP.mcntFPcolFColor(11) = Color.Black
        '
        CntFP.mcntFPintF_FUNC(12) = True         'F12 実行
        CntFP.mcntFPstrL_NAME(12) = "F12"
        CntFP.mcntFPstrB_NAME(12) = "実行"
        CntFP.mcntFPcolBColor(12) = Color.WhiteSmoke
        CntFP.mcntFPcolFColor(12) = Color.DarkGreen
        '
        CntFP.mcntFPintF_FUNC(13) = True         'F1 担当者選択
        CntFP.mcntFPstrL_NAME(13) = "F1 "
        CntFP.mcntFPstrB_NAME(13) = "担当者"
        CntFP.mcntFPcolBColor(13) = Color.LightGray
        CntFP.mcntFPcolFColor(13) = Color.Black
        '
        CntFP.mcntFPintF_FUNC(21) = True         'Shift F9 定義変更
        ' Index 21 is Shift+F9, since 12 + 9 = 21.
        CntFP.mcntFPstrL_NAME(21) = "F9 "
        CntFP.mcntFPstrB_NAME(21) = "定義変更"
        CntFP.mcntFPcolBColor(21) = Color.LightPink
        CntFP.mcntFPcolFColor(21) = Color.Red
        '
        CntFP.mcntFPintF_FUNC(17) = True      'S F5 設定
        ' Index 17 is Shift+F5, since 12 + 5 = 17.
        CntFP.mcntFPstrL_NAME(17) = "F5 "
        CntFP.mcntFPstrB_NAME(17) = "設定"
        CntFP.mcntFPcolBColor(17) = Color.LightGray
        CntFP.mcntFPcolFColor(17) = Color.Black
        '
        '
        '
        '表示
        For intI = 1 To 24
            ' The enable flags for 1–24 are saved in Fkey so that subFkey_Function can restore
            ' them later. Index 0 is not saved.
            Fkey(intI) = CntFP.mcntFPintF_FUNC(intI)
        Next
        '
        CntFP.cntsubFP_Disp(1)

        '
        '画面初期設定
        sub画面初期化()

        ' The cancel flag is cleared after the screen initialisation.
        mblnChk_Cancel = False
        '

        '担当者取得
        subTANTO_Get(False)
        ' The header is reset to the start-up default staff number before the check loop below.
        CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")       'デフォールド
        '担当者が確定するまで実行する
        Do Until CLng(CntHP.mcntHP_NAME(8)) > 0
            subTANTO_Get(False)
        Loop

        ' The header is redrawn so the confirmed staff number is shown.
        CntHP.mcntHP_Disp()
        Me.chkNEW.Checked = True
        Me.chkUPDATE.Checked = True

        ' The data table is set up last, after the staff number and both check boxes are in place.
        SubDataTable_set()

    End Sub

    ''' <summary>
    ''' The enable flags saved in Shown are written back from Fkey, and the plain key set is
    ''' redrawn.
    ''' </summary>
    Private Sub subFkey_Function()
        '
        Dim intI As Integer
        For intI = 1 To 24
            CntFP.mcntFPintF_FUNC(intI) = Fkey(intI)
        Next intI
        '
        CntFP.cntsubFP_Disp(1)
        '
    End Sub
    '
    Private Sub subTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        '
        ' 呼び出し元のコントロールを取得 
        mconCONTROL = Me.ActiveControl
    End Sub

    Private Sub FrmH7832RS_KeyDown(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.KeyEventArgs) _
                                  Handles Me.KeyDown
        '
        If e.KeyCode = Keys.ShiftKey Then                               'シフトキー
            ' While Shift is held, the panel shows set 2, which holds the entries at indices
            ' 13–24.
            CntFP.cntsubFP_Disp(2)
        ElseIf e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F24 Then   'ファンクションキーF1～F24
            ' Keys.F1 to Keys.F24 are consecutive values, so subtracting F1 and adding 1 gives the
            ' key number. For example, F5 gives 5 and F12 gives 12.
            CntFP.cntFkey_Down_Chk(CInt(e.KeyCode - Keys.F1 + 1))
        End If


    End Sub
    Private Sub subForcus実行(intTabIndex As Integer)

    End Sub
    '
    Private Sub FrmH7832RS_KeyUp(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs) _
                                Handles Me.KeyUp
        'シフトキー離し＝ファンクションキー戻し
        If e.KeyCode = Keys.ShiftKey Then
            ' Releasing Shift brings back set 1, the plain F1–F12 labels.
            CntFP.cntsubFP_Disp(1)
        End If
        '
        e.Handled = True
    End Sub

    Private Sub CntFP_cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer) Handles CntFP.cntFkey_Mouse

        '
    End Sub

End Class
