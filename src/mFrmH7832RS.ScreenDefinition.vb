' Part of a form that resets per-line reservation records and loads its screen item definitions
' from a Shift_JIS XML file. When that file is missing, it writes a built-in default to disk
' first. subXml_画面定義_Read picks the file path, deserializes it into mXml画面定義 through serializer,
' and then calls subXml_to_項目Data to spread the definition into item data. If the file is absent,
' subXML_NoFile fills every definition string and serializes it to the path that subXml_画面定義_Read
' last stored in mstrXml画面定義_File, so it must run after that path is set. SubGobjYoyaku_New resets
' a single element of gudtYoyaku.
Partial Public Class mFrmH7832RS
    Inherits System.Windows.Forms.Form

#Region "変数定義 (事務所固有)"

    '---------------------------------------------------------------------
    ' 画面項目定義XMLパス
    '---------------------------------------------------------------------
    '   画面項目定義XMLファイルオブジェクト
    '---------------------------------------------------------------------

    '---------------------------------------------------------------------

#End Region

#Region "内部変数記述"
#End Region


#Region "サブルーチン"

#Region "内部使用サブルーチン"

    '****************************************************************************
    '*    処理名： 構造体クリア
    '*  (説明)サブプログラム名　：　SubGobjYoyaku_New
    '*　　　　機能　      　    　：配列変数の初期化    
    '*　　　　備考　      　    　：
    '****************************************************************************
    Private Sub SubGobjYoyaku_New(ByVal intLine As Integer)

        ' Resets only the element at intLine, so intLine must lie within the bounds of gudtYoyaku.
        ' Numeric members become 0 and string members become a single space rather than an empty
        ' string.
        With gudtYoyaku(intLine)
            .gintTENPO = 0
            .glngSEQ = 0
            .gintSUBNO = 0
            ' gintKUBN and gintKAKUTEI are the only numeric members that start at 1 instead of 0.
            .gintKUBN = 1
            .gintKAKUTEI = 1
            .gintR_DATE = 0
            .gintRS_TIME = 0
            .gintBANGO = 0
            .gintKYAKU = 0
            .glngRYOKOU = 0
            .gintKEN = 0
            .gstrR_TANTO = " "
            .glngTEHAI = 0
            .gstrT_TANTO = " "
            .gintANNAI = 0
            .glngSER_CODE = 0
            .gintSERS_DATE = 0
            .gintSERE_DATE = 0
            .gstrDANNAME1 = " "
            .gstrDANNAME2 = " "
            .gstrDANNAME3 = " "
            .gintTEKI1_CD = 0
            .gstrTEKI1_NM = " "
            .gintTYPE_CD = 0
            .gintPAT_CD = 0
            .gintSYOKU_CD = 0
            .gintZEN_HOTEL = 0
            .gintTOU_HOTEL = 0
            .gstrTEKI2_NM1 = " "
            .gstrTEKI2_NM2 = " "
            .gintKAIKEI_CD = 0
            .gintSTATUS = 0
            .gintKAIKEI = 0
            .gintRS_TIME_s = 0
            .gintRE_TIME = 0
            .gstrBIKOU = " "
            .gintKYA1_NIN = 0
            .gintKYA1_SYO_CD = 0
            .gintKYA1_SYO_NIN = 0
            .gintKYA1_SYO_KIN = 0
            .gintKYA1_MAI_KIN = 0
            .gintKYA2_NIN = 0
            .gintKYA2_SYO_CD = 0
            .gintKYA2_SYO_NIN = 0
            .gintKYA2_SYO_KIN = 0
            .gintKYA2_MAI_KIN = 0
            .gintKYA3_NIN = 0
            .gintKYA3_SYO_CD = 0
            .gintKYA3_SYO_NIN = 0
            .gintKYA3_SYO_KIN = 0
            .gintKYA3_MAI_KIN = 0
            .gintTEN_NIN = 0
            .gintTEN_SYO_CD = 0
            .gintTEN_SYO_NIN = 0
            .gintTEN_SYO_KIN = 0
            .gintTEN_MAI_KIN = 0
            .gintJYO_NIN = 0
            .gintJYO_SYO_CD = 0
            .gintJYO_SYO_NIN = 0
            .gintJYO_SYO_KIN = 0
            .gintJYO_MAI_KIN = 0
            .gintTA_NIN = 0
            .gintTA_SYO_CD = 0
            .gintTA_SYO_NIN = 0
            .gintTA_SYO_KIN = 0
            .gintTA_MAI_KIN = 0
            .gstrMEMO1 = " "
            .gstrMEMO2 = " "
            .gstrMEMO3 = " "
            .gintBUS_CD = 0
            .gintBUS_DAI = 0
            .glngTEN_CD = 0
            .gstrRENRAKU = " "
            .gstrREN_TEL = " "
            .gintTANTO = 0
            '******↓↓2011.11.21修正 新規追加************************
            .gintSYUDAN = 0
            .gintHENKOU_D = 0
            .gintHENKOU_T = 0
            '******↑↑******************************************************
            .mintERR = 0
            .mstrErr = " "
        End With
    End Sub

#End Region

#Region "画面編集処理サブルーチン"

    '****************************************************************************
    '*    処理名： XML定義情報読込
    '*  (説明)サブプログラム名　：　subXml_画面定義_Read
    '*　　　　機能　      　    　：xml形式画面定義を読込みます    
    '*　　　　備考　      　    　：
    '****************************************************************************
    Private Sub subXml_画面定義_Read()

        ' XMLデータ格納
        Dim objstream As System.IO.StreamReader

        'ファイル位置を編集
        If gobjCommDB.gintSYS_TYPE = 1 Then
            ' With system type 1, a definition file under the CSV read folder takes priority. The
            ' program falls back to the application folder only when that file does not exist.
            mstrXml画面定義_File = gstrIniCSV_READ_PATH & "\" & "H7832RS_予約CSV取込.Xml"
            If System.IO.File.Exists(mstrXml画面定義_File) = False Then
                mstrXml画面定義_File = gstrAPL_PATH & mstr画面定義_File
            End If
        Else
            ' Every other system type reads only from the application folder.
            mstrXml画面定義_File = gstrAPL_PATH & mstr画面定義_File
        End If

        ' Existence is checked again because the fallback path chosen above may be missing too.
        ' For example, with type 1 and neither file present, the path ends as gstrAPL_PATH &
        ' mstr画面定義_File, and that is where the default gets written.
        If System.IO.File.Exists(mstrXml画面定義_File) Then

            ' Reads with Shift_JIS, the same encoding subXML_NoFile uses when writing, so a
            ' generated default file reads back with the same text.
            objstream = New System.IO.StreamReader(mstrXml画面定義_File, Shift_JIS)

            Try

                'デシリアル化
                mXml画面定義 = serializer.Deserialize(objstream)
                ' The stream is closed right after deserializing, so the file is not held open
                ' while subXml_to_項目Data runs.
                objstream.Close() '2009.08.14Mod

                '実体から項目のデータへ展開
                subXml_to_項目Data()

            Catch ex As Exception
                With gobjCommDB
                    ' The message is shown only when FncGET_MSG reports that it found message
                    ' 90,90, whose text it leaves in mstrMsg_1.
                    If .FncGET_MSG(90, 90) Then
                        MsgBox(.mstrMsg_1)
                    End If
                End With
                objstream.Close()
                ' Closes the form because it cannot continue without a usable screen definition.
                Me.Close()
            End Try
        Else
            'ファイルがない場合は、デフォルトから作成
            subXML_NoFile()
            ' Once the default is written to disk, expansion runs the same way as for a loaded
            ' file. The next run then finds the file and deserializes it.
            subXml_to_項目Data()
        End If
    End Sub


    ''' <summary>
    ''' Builds the default definition in memory and writes it to mstrXml画面定義_File, replacing any
    ''' existing content because append is False.
    ''' </summary>
    Private Sub subXML_NoFile()

        '----- Xml名称部 ----------
        '' Xml名称定義
        mXml画面定義.Xml名称 = "Dummy,   予約ＣＳＶ取込オリジナル,Flag,col,Check,Num,Zero,Byte,,"

        '----- 固定表示タイトル部（行No無し) ----
        mXml画面定義.Xmlタイトル = "Dummy,   予約ＣＳＶ取込  処理,0001,014,00000,000,0000,0000,,"
        '' 予約区分
        mXml画面定義.Xml種別 = "Dummy,                           ,0001,000,00000,000,0000,0000,,"

        '----- ラインNo定義-----
        ''流用元NO定義 ',hidden,col,chk,zero
        '' 店舗
        mXml画面定義.Xmlヘダー = "Dummy,                     予約,0001,000,00000,000,0000,0000,,"
        ' Following the legend, 店舗 has Flag 0001, col 001, Check 00001, Num 001, Zero 0001 and
        ' Byte 0005.
        mXml画面定義.Xml店舗 = "Dummy,                       店舗,0001,001,00001,001,0001,0005,,"
        '' 予約番号
        mXml画面定義.Xml予約番号 = "Dummy,               予約番号,0001,002,00000,001,0000,0012,,"

        '' 履歴
        mXml画面定義.Xml履歴番号 = "Dummy,               予約履歴,0000,000,00000,001,0000,0003,,"
        '' 予約区分
        mXml画面定義.Xml予約区分 = "Dummy,               予約区分,0001,003,00000,001,0000,0001,,"
        '' 確定区分
        mXml画面定義.Xml確定区分 = "Dummy,               確定区分,0001,004,00000,001,0000,0001,,"


        '' 日付
        mXml画面定義.Xml利用日 = "Dummy,                   利用日,0001,005,00000,001,0001,0008,,"

        '' 時
        mXml画面定義.Xml利用時間 = "Dummy,               利用時間,0000,006,00000,001,0000,0006,,"

        '' 番号
        mXml画面定義.Xml番号 = "Dummy,                       番号,0000,007,00000,001,0000,0002,,"
        '' 客数
        mXml画面定義.Xml客数 = "Dummy,                 　　　客数,0000,008,00000,001,0001,0004,,"
        '' 旅行会社
        mXml画面定義.Xml旅行会社 = "Dummy,           旅行会社ｺｰﾄﾞ,0001,009,00001,001,0001,0016,,"
        '' 都道府県
        mXml画面定義.Xml都道府県 = "Dummy,           都道府県ｺｰﾄﾞ,0001,010,00001,001,0000,0004,,"
        '' 旅行担当者
        mXml画面定義.Xml旅行担当者 = "Dummy,           旅行担当者,0001,011,00000,000,0000,0020,,"
        '' 手配会社
        mXml画面定義.Xml手配会社 = "Dummy,           手配会社ｺｰﾄﾞ,0001,012,00001,001,0000,0016,,"
        '' 担当者
        mXml画面定義.Xml手配担当 = "Dummy,             手配担当者,0001,013,00000,000,0000,0020,,"
        '' 案内所
        mXml画面定義.Xml案内所 = "Dummy,               案内所ｺｰﾄﾞ,0001,014,00001,001,0000,0008,,"

        '' シリーズコード
        mXml画面定義.Xmlシコード = "Dummy,              ｼﾘｰｽﾞｺｰﾄﾞ,0001,015,00000,001,0000,0016,,"
        '' シリーズ開始
        mXml画面定義.Xmlシ開始 = "Dummy,              ｼﾘｰｽﾞ開始日,0001,016,00000,001,0000,0008,,"
        '' シリーズ終了
        mXml画面定義.Xmlシ終了 = "Dummy,              ｼﾘｰｽﾞ終了日,0001,017,00000,001,0000,0008,,"

        '' 団体１
        mXml画面定義.Xml団体1 = "Dummy,                団体名称１,0001,018,00000,000,0000,0040,,"
        '' 団体２
        mXml画面定義.Xml団体2 = "Dummy,                団体名称２,0001,019,00000,000,0000,0040,,"
        '' 団体３
        mXml画面定義.Xml団体3 = "Dummy,           　　 団体名称３,0001,020,00000,000,0000,0040,,"

        '' 摘要1
        mXml画面定義.Xml摘要1 = "Dummy,                摘要１ｺｰﾄﾞ,0001,021,00001,001,0000,0002,,"
        '' 摘要1名
        mXml画面定義.Xml摘要1名 = "Dummy,              摘要１名称,0001,022,00000,000,0000,0040,,"
        '' ﾀｲﾌﾟ
        mXml画面定義.Xmlタイプ = "Dummy,                 ﾀｲﾌﾟｺｰﾄﾞ,0001,023,00001,001,0000,0004,,"
        '' ﾊﾟﾀｰﾝ
        mXml画面定義.Xmlパターン = "Dummy,              ﾊﾟﾀｰﾝｺｰﾄﾞ,0001,024,00001,001,0000,0004,,"
        '' 場所
        mXml画面定義.Xml場所 = "Dummy,               食事場所ｺｰﾄﾞ,0001,025,00001,001,0000,0004,,"

        '前泊
        mXml画面定義.Xml前泊 = "Dummy,                前泊ﾎﾃﾙｺｰﾄﾞ,0001,026,00001,001,0000,0006,,"
        '当泊
        mXml画面定義.Xml当泊 = "Dummy,              　当泊ﾎﾃﾙｺｰﾄﾞ,0001,027,00001,001,0000,0006,,"

        ''摘要2
        mXml画面定義.Xml摘要2 = "Dummy,                摘要２－１,0001,028,00000,000,0000,0040,,"
        mXml画面定義.Xml摘要2名 = "Dummy,              摘要２－２,0001,029,00000,000,0000,0040,,"

        'コード定義''2007/9/20現在使用せず
        mXml画面定義.Xml会計コード = "Dummy,             会計取引,0001,030,00001,001,0000,0004,,"
        '' ｽﾃｰﾀﾀｽコード
        mXml画面定義.Xmlステータス = "Dummy,            ｽﾃｰﾀｽｺｰﾄﾞ,0001,031,00001,001,0000,0004,,"

        '' 会計
        mXml画面定義.Xml会計確定 = "Dummy,               会計確定,0001,032,00000,001,0000,0001,,"

        '' 利用開始
        mXml画面定義.Xml利用開始 = "Dummy,           利用開始時間,0001,033,00000,001,0001,0006,,"
        '' 利用終了
        mXml画面定義.Xml利用終了 = "Dummy,           利用終了時間,0001,034,00000,001,0001,0006,,"
        '' 備考
        mXml画面定義.Xml備考 = "Dummy,                       備考,0001,035,00000,000,0000,0040,,"

        ' 客１
        mXml画面定義.Xml客1人数 = "Dummy,                客１人数,0001,036,00000,001,0000,0004,,"
        ' Each guest category uses five consecutive col values, here 036 through 040. Only the
        ' meal-code entry sets Check to 00001, and the two unit-price entries have Byte 0008 while
        ' the counts have 0004.
        mXml画面定義.Xml客1コード = "Dummy,          客１食事ｺｰﾄﾞ,0001,037,00001,001,0000,0004,,"
        mXml画面定義.Xml客1食人数 = "Dummy,            客１食事数,0001,038,00000,001,0000,0004,,"
        mXml画面定義.Xml客1食事 = "Dummy,            客１食事単価,0001,039,00000,001,0000,0008,,"
        mXml画面定義.Xml客1内容 = "Dummy,            客１内容単価,0001,040,00000,001,0000,0008,,"
        ' 客２
        mXml画面定義.Xml客2人数 = "Dummy,                客２人数,0001,041,00000,001,0000,0004,,"
        mXml画面定義.Xml客2コード = "Dummy,          客２食事ｺｰﾄﾞ,0001,042,00001,001,0000,0004,,"
        mXml画面定義.Xml客2食人数 = "Dummy,            客２食事数,0001,043,00000,001,0000,0004,,"
        mXml画面定義.Xml客2食事 = "Dummy,            客２食事単価,0001,044,00000,001,0000,0008,,"
        mXml画面定義.Xml客2内容 = "Dummy,            客２内容単価,0001,045,00000,001,0000,0008,,"
        ' 客３
        mXml画面定義.Xml客3人数 = "Dummy,                客３人数,0001,046,00000,001,0000,0004,,"
        mXml画面定義.Xml客3コード = "Dummy,          客３食事ｺｰﾄﾞ,0001,047,00001,001,0000,0004,,"
        mXml画面定義.Xml客3食人数 = "Dummy,            客３食事数,0001,048,00000,001,0000,0004,,"
        mXml画面定義.Xml客3食事 = "Dummy,            客３食事単価,0001,049,00000,001,0000,0008,,"
        mXml画面定義.Xml客3内容 = "Dummy,            客３内容単価,0001,050,00000,001,0000,0008,,"
        ' 添乗員
        mXml画面定義.Xml添乗人数 = "Dummy,  　         添乗員人数,0001,051,00000,001,0000,0004,,"
        ' The escort (添乗員) group follows the same five-entry pattern, continuing at col 051
        ' through 055.
        mXml画面定義.Xml添乗コード = "Dummy,       添乗員食事ｺｰﾄﾞ,0001,052,00001,001,0000,0004,,"
        mXml画面定義.Xml添乗食人数 = "Dummy,         添乗員食事数,0001,053,00000,001,0000,0004,,"
        mXml画面定義.Xml添乗食事 = "Dummy,         添乗員食事単価,0001,054,00000,001,0000,0008,,"
        mXml画面定義.Xml添乗内容 = "Dummy,         添乗員内容単価,0001,055,00000,001,0000,0008,,"
        ' 乗務員
        mXml画面定義.Xml乗務人数 = "Dummy,             乗務員人数,0001,056,00000,001,0000,0004,,"
        ' The crew (乗務員) group continues the sequence at col 056 through 060.
        mXml画面定義.Xml乗務コード = "Dummy,       乗務員食事ｺｰﾄﾞ,0001,057,00001,001,0000,0004,,"
        mXml画面定義.Xml乗務食人数 = "Dummy,         乗務員食事数,0001,058,00000,001,0000,0004,,"
        mXml画面定義.Xml乗務食事 = "Dummy,         乗務員食事単価,0001,059,00000,001,0000,0008,,"
        mXml画面定義.Xml乗務内容 = "Dummy,         乗務員内容単価,0001,060,00000,001,0000,0008,,"
        ' その他
        mXml画面定義.Xml他人数 = "Dummy,               その他人数,0001,061,00000,001,0000,0004,,"
        ' The "other" group ends the per-category blocks at col 061 through 065.
        mXml画面定義.Xml他コード = "Dummy,      　 その他食事ｺｰﾄﾞ,0001,062,00001,001,0000,0004,,"
        mXml画面定義.Xml他食人数 = "Dummy,           その他食事数,0001,063,00000,001,0000,0004,,"
        mXml画面定義.Xml他食事 = "Dummy,           その他食事単価,0001,064,00000,001,0000,0008,,"
        mXml画面定義.Xml他内容 = "Dummy,           その他内容単価,0001,065,00000,001,0000,0008,,"

        ' テーブルメモ
        mXml画面定義.Xmlテメモ1 = "Dummy,          テーブルメモ１,0001,066,00000,000,0000,0040,,"
        mXml画面定義.Xmlテメモ2 = "Dummy,          テーブルメモ２,0001,067,00000,000,0000,0040,,"
        mXml画面定義.Xmlテメモ3 = "Dummy,          テーブルメモ３,0001,068,00000,000,0000,0040,,"

        ' バス
        mXml画面定義.Xmlバス会社 = "Dummy,               バス会社,0001,069,00001,001,0000,0006,,"
        ' The bus entries continue the col numbering at 069 and 070.
        mXml画面定義.Xmlバス台数 = "Dummy,               バス台数,0001,070,00000,001,0000,0002,,"
        ' 添乗員
        mXml画面定義.Xml添乗 = "Dummy,                 添乗員ｺｰﾄﾞ,0001,071,00001,001,0000,0012,,"

        '連絡
        ' 依頼者名
        mXml画面定義.Xml依頼者名 = "Dummy,             依頼者名称,0001,072,00000,000,0001,0020,,"
        ' 依頼者電話
        mXml画面定義.Xml依頼者電話 = "Dummy,           依頼者電話,0001,073,00000,000,0000,0018,,"

        ' 担当者
        mXml画面定義.Xml受付者 = "Dummy,               受付者ｺｰﾄﾞ,0001,074,00001,001,0001,0005,,"
        ' 手段
        mXml画面定義.Xml手段 = "Dummy,                 手段コード,0001,075,00001,001,0000,0002,,"
        '******↓↓2011.11.21修正 新規追加************************
        '' 日付
        mXml画面定義.Xml変更日付 = "Dummy,               変更日付,0001,076,00000,001,0000,0008,,"
        '' 時
        mXml画面定義.Xml変更時間 = "Dummy,               変更時間,0001,077,00000,001,0000,0006,,"
        '******↑↑******************************************************

        '' Col方向タイトル部
        'ﾋﾞｭｰの場合でのみ使用
        mXml画面定義.Xml帳票ヘッダーA = "Dummy,ライン,店舗,予約番号,利用日,団体名,エラー内容 (No)=NULL(N)=Numeric(Z)=Zero(B)=Byte(C)=MFCheck,,,,,,,,,,,,,,,,,,,,,,,,,,"
        '' プリンター名称定義
        mXml画面定義.Xmlプリンター = ""

        ' XMLをシリアル化してファイル出力
        Dim objstreamwrite As New System.IO.StreamWriter(mstrXml画面定義_File, _
        False, Shift_JIS)

        ' Serializes only after every field is assigned, so the file on disk holds the complete
        ' default that subXml_画面定義_Read will deserialize next time.
        serializer.Serialize(objstreamwrite, mXml画面定義)
        ' Closing the writer flushes the buffered Shift_JIS text to the file.
        objstreamwrite.Close()


    End Sub


#End Region

#End Region

End Class
