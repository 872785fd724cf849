' Turns the comma-separated screen definition strings in mXml画面定義 into per-item definition records
' and print header names, and loads the master tables used to check entered codes.
' subXml_to_項目Data splits each definition and hands it to sub各項目定義変換処理, which fills one gudt項目Data
' slot by fixed field position and tracks the widest column of the shown items in gintMax_colam.
' SubDataTable_set gives each master DataTable its key columns and then has a reader object fill
' it for the company in gintIni会社. The Fnc*_Check functions look codes up in those tables with
' Rows.Find. They therefore depend on the tables having been built and keyed first, and they
' accept a code of zero without any lookup.
Partial Public Class mFrmH7832RS
    Inherits System.Windows.Forms.Form

#Region " グローバル変数定義 "
#End Region
    '
    '項目定義
    '
    Public Sub subXml_to_項目Data()

        'Panelに表示する列数の設定
        gudt項目Data(0).intColam = 14

        'タイトルを設定
        Dim Result() As String
        ' Every definition string is a comma-separated record, and field 1 holds the display text.
        ' A string with no comma leaves Result with one element, so Result(1) throws
        ' IndexOutOfRangeException.
        Result = Split(mXml画面定義.Xml名称, ",")
        gstrH7832RSTitle = Result(1).Trim
        Result = Split(mXml画面定義.Xmlタイトル, ",")
        gHeaderTitle = Result(1).Trim

        ' For the type and header definitions, field 2 is read as an integer flag. CInt throws
        ' InvalidCastException if that field is not numeric.
        Result = Split(mXml画面定義.Xml種別, ",") '項目定義データのセット
        gint1LineFlag = CInt(Result(2))
        gstr種別 = Result(1).Trim

        ' Only the flag in field 2 is kept from the header definition. Its text field is not used
        ' here.
        Result = Split(mXml画面定義.Xmlヘダー, ",") '項目定義データのセット
        gint2LineFlag = CInt(Result(2))

        '項目定義データのセット
        Result = Split(mXml画面定義.Xmlタイトル, ",")
        ' The title definition goes into slot 0 through the same converter as the items, so it
        ' needs the full eight-field layout. Its intColam value replaces whatever slot 0 held
        ' before.
        Call sub各項目定義変換処理(Result, 0)
        ' The reset comes after the title conversion, so a shown title's column cannot raise the
        ' maximum. Only items 2 to 79 count toward it.
        gintMax_colam = 0     '最大列数クリア
        ' Item slots start at 2, and slot 1 is not written by this method. Each later definition
        ' goes to the next index up to 79, so gudt項目Data must have at least 80 elements.
        Result = Split(mXml画面定義.Xml店舗, ",")
        Call sub各項目定義変換処理(Result, 2)
        Result = Split(mXml画面定義.Xml予約番号, ",")
        Call sub各項目定義変換処理(Result, 3)
        Result = Split(mXml画面定義.Xml履歴番号, ",")
        Call sub各項目定義変換処理(Result, 4)
        Result = Split(mXml画面定義.Xml予約区分, ",")
        Call sub各項目定義変換処理(Result, 5)
        Result = Split(mXml画面定義.Xml確定区分, ",")
        Call sub各項目定義変換処理(Result, 6)
        Result = Split(mXml画面定義.Xml利用日, ",")
        Call sub各項目定義変換処理(Result, 7)
        Result = Split(mXml画面定義.Xml利用時間, ",")
        Call sub各項目定義変換処理(Result, 8)
        Result = Split(mXml画面定義.Xml番号, ",")
        Call sub各項目定義変換処理(Result, 9)
        Result = Split(mXml画面定義.Xml客数, ",")
        Call sub各項目定義変換処理(Result, 10)
        Result = Split(mXml画面定義.Xml旅行会社, ",")
        Call sub各項目定義変換処理(Result, 11)
        Result = Split(mXml画面定義.Xml都道府県, ",")
        Call sub各項目定義変換処理(Result, 12)
        Result = Split(mXml画面定義.Xml旅行担当者, ",")
        Call sub各項目定義変換処理(Result, 13)
        Result = Split(mXml画面定義.Xml手配会社, ",")
        Call sub各項目定義変換処理(Result, 14)
        Result = Split(mXml画面定義.Xml手配担当, ",")
        Call sub各項目定義変換処理(Result, 15)
        Result = Split(mXml画面定義.Xml案内所, ",")
        Call sub各項目定義変換処理(Result, 16)
        Result = Split(mXml画面定義.Xmlシコード, ",")
        Call sub各項目定義変換処理(Result, 17)
        Result = Split(mXml画面定義.Xmlシ開始, ",")
        Call sub各項目定義変換処理(Result, 18)
        Result = Split(mXml画面定義.Xmlシ終了, ",")
        Call sub各項目定義変換処理(Result, 19)
        Result = Split(mXml画面定義.Xml団体1, ",")
        Call sub各項目定義変換処理(Result, 20)
        Result = Split(mXml画面定義.Xml団体2, ",")
        Call sub各項目定義変換処理(Result, 21)
        Result = Split(mXml画面定義.Xml団体3, ",")
        Call sub各項目定義変換処理(Result, 22)
        Result = Split(mXml画面定義.Xml摘要1, ",")
        Call sub各項目定義変換処理(Result, 23)
        Result = Split(mXml画面定義.Xml摘要1名, ",")
        Call sub各項目定義変換処理(Result, 24)
        Result = Split(mXml画面定義.Xmlタイプ, ",")
        Call sub各項目定義変換処理(Result, 25)
        Result = Split(mXml画面定義.Xmlパターン, ",")
        Call sub各項目定義変換処理(Result, 26)
        Result = Split(mXml画面定義.Xml場所, ",")
        Call sub各項目定義変換処理(Result, 27)
        Result = Split(mXml画面定義.Xml前泊, ",")
        Call sub各項目定義変換処理(Result, 28)
        Result = Split(mXml画面定義.Xml当泊, ",")
        Call sub各項目定義変換処理(Result, 29)
        Result = Split(mXml画面定義.Xml摘要2, ",")
        Call sub各項目定義変換処理(Result, 30)
        Result = Split(mXml画面定義.Xml摘要2名, ",")
        Call sub各項目定義変換処理(Result, 31)
        Result = Split(mXml画面定義.Xml会計コード, ",")
        Call sub各項目定義変換処理(Result, 32)
        Result = Split(mXml画面定義.Xmlステータス, ",")
        Call sub各項目定義変換処理(Result, 33)
        Result = Split(mXml画面定義.Xml会計確定, ",")
        Call sub各項目定義変換処理(Result, 34)
        Result = Split(mXml画面定義.Xml利用開始, ",")
        Call sub各項目定義変換処理(Result, 35)
        Result = Split(mXml画面定義.Xml利用終了, ",")
        Call sub各項目定義変換処理(Result, 36)
        Result = Split(mXml画面定義.Xml備考, ",")
        Call sub各項目定義変換処理(Result, 37)
        Result = Split(mXml画面定義.Xml客1人数, ",")
        Call sub各項目定義変換処理(Result, 38)
        Result = Split(mXml画面定義.Xml客1コード, ",")
        Call sub各項目定義変換処理(Result, 39)
        Result = Split(mXml画面定義.Xml客1食人数, ",")
        Call sub各項目定義変換処理(Result, 40)
        Result = Split(mXml画面定義.Xml客1食事, ",")
        Call sub各項目定義変換処理(Result, 41)
        Result = Split(mXml画面定義.Xml客1内容, ",")
        Call sub各項目定義変換処理(Result, 42)
        Result = Split(mXml画面定義.Xml客2人数, ",")
        Call sub各項目定義変換処理(Result, 43)
        Result = Split(mXml画面定義.Xml客2コード, ",")
        Call sub各項目定義変換処理(Result, 44)
        Result = Split(mXml画面定義.Xml客2食人数, ",")
        Call sub各項目定義変換処理(Result, 45)
        Result = Split(mXml画面定義.Xml客2食事, ",")
        Call sub各項目定義変換処理(Result, 46)
        Result = Split(mXml画面定義.Xml客2内容, ",")
        Call sub各項目定義変換処理(Result, 47)
        Result = Split(mXml画面定義.Xml客3人数, ",")
        Call sub各項目定義変換処理(Result, 48)
        Result = Split(mXml画面定義.Xml客3コード, ",")
        Call sub各項目定義変換処理(Result, 49)
        Result = Split(mXml画面定義.Xml客3食人数, ",")
        Call sub各項目定義変換処理(Result, 50)
        Result = Split(mXml画面定義.Xml客3食事, ",")
        Call sub各項目定義変換処理(Result, 51)
        Result = Split(mXml画面定義.Xml客3内容, ",")
        Call sub各項目定義変換処理(Result, 52)
        Result = Split(mXml画面定義.Xml添乗人数, ",")
        Call sub各項目定義変換処理(Result, 53)
        Result = Split(mXml画面定義.Xml添乗コード, ",")
        Call sub各項目定義変換処理(Result, 54)
        Result = Split(mXml画面定義.Xml添乗食人数, ",")
        Call sub各項目定義変換処理(Result, 55)
        Result = Split(mXml画面定義.Xml添乗食事, ",")
        Call sub各項目定義変換処理(Result, 56)
        Result = Split(mXml画面定義.Xml添乗内容, ",")
        Call sub各項目定義変換処理(Result, 57)
        Result = Split(mXml画面定義.Xml乗務人数, ",")
        Call sub各項目定義変換処理(Result, 58)
        Result = Split(mXml画面定義.Xml乗務コード, ",")
        Call sub各項目定義変換処理(Result, 59)
        Result = Split(mXml画面定義.Xml乗務食人数, ",")
        Call sub各項目定義変換処理(Result, 60)
        Result = Split(mXml画面定義.Xml乗務食事, ",")
        Call sub各項目定義変換処理(Result, 61)
        Result = Split(mXml画面定義.Xml乗務内容, ",")
        Call sub各項目定義変換処理(Result, 62)
        Result = Split(mXml画面定義.Xml他人数, ",")
        Call sub各項目定義変換処理(Result, 63)
        Result = Split(mXml画面定義.Xml他コード, ",")
        Call sub各項目定義変換処理(Result, 64)
        Result = Split(mXml画面定義.Xml他食人数, ",")
        Call sub各項目定義変換処理(Result, 65)
        Result = Split(mXml画面定義.Xml他食事, ",")
        Call sub各項目定義変換処理(Result, 66)
        Result = Split(mXml画面定義.Xml他内容, ",")
        Call sub各項目定義変換処理(Result, 67)
        Result = Split(mXml画面定義.Xmlテメモ1, ",")
        Call sub各項目定義変換処理(Result, 68)
        Result = Split(mXml画面定義.Xmlテメモ2, ",")
        Call sub各項目定義変換処理(Result, 69)
        Result = Split(mXml画面定義.Xmlテメモ3, ",")
        Call sub各項目定義変換処理(Result, 70)
        Result = Split(mXml画面定義.Xmlバス会社, ",")
        Call sub各項目定義変換処理(Result, 71)
        Result = Split(mXml画面定義.Xmlバス台数, ",")
        Call sub各項目定義変換処理(Result, 72)
        Result = Split(mXml画面定義.Xml添乗, ",")
        Call sub各項目定義変換処理(Result, 73)
        Result = Split(mXml画面定義.Xml依頼者名, ",")
        Call sub各項目定義変換処理(Result, 74)
        Result = Split(mXml画面定義.Xml依頼者電話, ",")
        Call sub各項目定義変換処理(Result, 75)
        Result = Split(mXml画面定義.Xml受付者, ",")
        Call sub各項目定義変換処理(Result, 76)
        Result = Split(mXml画面定義.Xml手段, ",")
        Call sub各項目定義変換処理(Result, 77)
        Result = Split(mXml画面定義.Xml変更日付, ",")
        Call sub各項目定義変換処理(Result, 78)
        Result = Split(mXml画面定義.Xml変更時間, ",")
        Call sub各項目定義変換処理(Result, 79)

        ' The print header definition needs at least 31 comma fields. Field 0 is skipped and
        ' fields 1 to 30 become header names 1 to 30.
        Result = Split(mXml画面定義.Xml帳票ヘッダーA, ",")
        Call sub帳票ヘッダー項目定義変換処理(Result, 0)

        ' The printer name is taken as the whole string, without splitting or trimming.
        gstrPrinterNm = mXml画面定義.Xmlプリンター

    End Sub
    ''' <summary>
    ''' Copies one definition record into slot intI by position. Field 0 goes to strDummy, field 1
    ''' is the name, and fields 2 to 7 are integers for the flag, column, check, numeric, zero and
    ''' byte settings. Fewer than eight fields, or a non-numeric value in fields 2 to 7, raises an
    ''' exception and leaves the slot partly filled. Unlike the title, the name is not trimmed.
    ''' </summary>
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        With gudt項目Data(intI)
            .strDummy = strData(0)
            .strName = strData(1)
            .intFlag = CInt(strData(2))
            .intColam = CInt(strData(3))
            .intCheck = CInt(strData(4))
            .intNumeric = CInt(strData(5))
            .intZero = CInt(strData(6))
            .intByte = CInt(strData(7))
            ' Only items with a positive flag count toward the widest column. For example, items
            ' with (flag 1, column 12) and (flag 0, column 20) leave gintMax_colam at 12.
            If .intFlag > 0 Then
                If .intColam > gintMax_colam Then
                    gintMax_colam = .intColam
                End If
            End If
        End With
    End Sub

    Private Sub subＣｏｍｍａｎｄ項目定義変換処理(ByVal strData() As String)
    End Sub

    ''' <summary>
    ''' Copies the 30 header names from fields 1 to 30 into one gudt帳票ヘッダー項目Data entry, untrimmed.
    ''' Any extra fields after 30 are ignored.
    ''' </summary>
    Private Sub sub帳票ヘッダー項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)

        With gudt帳票ヘッダー項目Data(intI)
            .mstrHeaderNm1 = strData(1)
            .mstrHeaderNm2 = strData(2)
            .mstrHeaderNm3 = strData(3)
            .mstrHeaderNm4 = strData(4)
            .mstrHeaderNm5 = strData(5)
            .mstrHeaderNm6 = strData(6)
            .mstrHeaderNm7 = strData(7)
            .mstrHeaderNm8 = strData(8)
            .mstrHeaderNm9 = strData(9)
            .mstrHeaderNm10 = strData(10)

            .mstrHeaderNm11 = strData(11)
            .mstrHeaderNm12 = strData(12)
            .mstrHeaderNm13 = strData(13)
            .mstrHeaderNm14 = strData(14)
            .mstrHeaderNm15 = strData(15)
            .mstrHeaderNm16 = strData(16)
            .mstrHeaderNm17 = strData(17)
            .mstrHeaderNm18 = strData(18)
            .mstrHeaderNm19 = strData(19)
            .mstrHeaderNm20 = strData(20)

            .mstrHeaderNm21 = strData(21)
            .mstrHeaderNm22 = strData(22)
            .mstrHeaderNm23 = strData(23)
            .mstrHeaderNm24 = strData(24)
            .mstrHeaderNm25 = strData(25)
            .mstrHeaderNm26 = strData(26)
            .mstrHeaderNm27 = strData(27)
            .mstrHeaderNm28 = strData(28)
            .mstrHeaderNm29 = strData(29)
            .mstrHeaderNm30 = strData(30)

        End With

    End Sub


    ''' <summary>
    ''' Builds every master table once, in this order. Each loader adds its columns with
    ''' Columns.Add, so running this a second time on the same tables would throw
    ''' DuplicateNameException. It must also run before any Fnc*_Check call, because Rows.Find needs
    ''' the primary key set here.
    ''' </summary>
    Private Sub SubDataTable_set()
        '-------------------------
        '店舗マスター
        Call SubDataTable_Tenpo()
        '------------------------
        '担当者マスター
        Call SubDataTable_Tanto()
        '------------------------
        '送り先ＣＯＭマスター
        Call SubDataTable_Sname()
        '------------------------
        '旅行会社マスター
        Call SubDataTable_Ryokou()
        '------------------------
        '手配会社マスター
        Call SubDataTable_Tehai()
        '------------------------
        '案内所マスター
        Call SubDataTable_Annai()
        '------------------------
        '添乗マスター
        Call SubDataTable_Tenjyo()
        '------------------------
        '料理マスター
        Call SubDataTable_Ryouri()
        '------------------------
        '宿舎マスター
        Call SubDataTable_Hotel()
        '------------------------
        'バス会社マスター
        Call SubDataTable_Bus()


    End Sub

    ''' <summary>
    ''' Store codes use an Int32 key, which matches the Integer argument of FncTenpo_Check. The
    ''' company code is set on the reader before it fills the table.
    ''' </summary>
    Private Sub SubDataTable_Tenpo()
        Dim pk(0) As DataColumn
        pk(0) = gdtbTenpo.Columns.Add("CD", System.Type.GetType("System.Int32"))
        gdtbTenpo.PrimaryKey = pk
        With gobjTenpo
            .mintKAISYA = gintIni会社
            .fncSQL_DataTable_Index_Get(gdtbTenpo)
        End With
    End Sub

    ''' <summary>
    ''' Staff codes use an Int64 key, and FncTanto_Check looks them up with a Long.
    ''' </summary>
    Private Sub SubDataTable_Tanto()
        Dim pk(0) As DataColumn
        pk(0) = gdtbTanto.Columns.Add("CD", System.Type.GetType("System.Int64"))
        gdtbTanto.PrimaryKey = pk
        With gobjTanto
            .mintKAISYA = gintIni会社
            .fncSQL_DataTable_Index_Get(gdtbTanto)
        End With
    End Sub

    ''' <summary>
    ''' The send-to master has a two-part key (Main, Sub). FncSName_Check must pass both values, in
    ''' this order.
    ''' </summary>
    Private Sub SubDataTable_Sname()
        Dim pk(1) As DataColumn
        pk(0) = gdtbSname.Columns.Add("Main", System.Type.GetType("System.Int32"))
        pk(1) = gdtbSname.Columns.Add("Sub", System.Type.GetType("System.Int32"))
        gdtbSname.PrimaryKey = pk

        With gobjSname
            .mintKaisya = gintIni会社
            .fncSQL_DataTable_Index_Get(gdtbSname)
        End With
    End Sub


    ''' <summary>
    ''' The travel company table adds TANTO and KENCD columns after the key, so the reader can fill
    ''' them alongside the code.
    ''' </summary>
    Private Sub SubDataTable_Ryokou()
        Dim pk(0) As DataColumn
        pk(0) = gdtbRyokou.Columns.Add("CD", System.Type.GetType("System.Int64"))
        gdtbRyokou.PrimaryKey = pk
        gdtbRyokou.Columns.Add("TANTO", System.Type.GetType("System.String"))
        gdtbRyokou.Columns.Add("KENCD", System.Type.GetType("System.Int32"))

        With gobjRyokou
            .gintKAISYA = gintIni会社
            .FncRaed_DataTable2(gdtbRyokou)
        End With
    End Sub

    ''' <summary>
    ''' The arrangement company table carries a TANTO text column in addition to its Int64 key.
    ''' </summary>
    Private Sub SubDataTable_Tehai()
        Dim pk(0) As DataColumn
        pk(0) = gdtbTehai.Columns.Add("CD", System.Type.GetType("System.Int64"))
        gdtbTehai.PrimaryKey = pk
        gdtbTehai.Columns.Add("TANTO", System.Type.GetType("System.String"))

        With gobjTehai
            .gintKAISYA = gintIni会社
            .FncRaed_DataTable2(gdtbTehai)
        End With
    End Sub


    ''' <summary>
    ''' The information office table has only the Int32 key declared here before it is filled.
    ''' </summary>
    Private Sub SubDataTable_Annai()
        Dim pk(0) As DataColumn

        pk(0) = gdtbAnnai.Columns.Add("CD", System.Type.GetType("System.Int32"))
        gdtbAnnai.PrimaryKey = pk

        With gobjAnnai
            .gintKAISYA = gintIni会社
            .FncRaed_DataTable2(gdtbAnnai)

        End With

    End Sub
    ''' <summary>
    ''' Here the NM and TEL columns are added before the primary key is assigned. This order has no
    ''' effect on the key, which is still the single CD column.
    ''' </summary>
    Private Sub SubDataTable_Tenjyo()
        Dim pk(0) As DataColumn
        pk(0) = gdtbTenjyo.Columns.Add("CD", System.Type.GetType("System.Int64"))
        gdtbTenjyo.Columns.Add("NM", System.Type.GetType("System.String"))
        gdtbTenjyo.Columns.Add("TEL", System.Type.GetType("System.String"))
        gdtbTenjyo.PrimaryKey = pk

        With gobjTenjyo
            .gintKAISYA = gintIni会社
            .FncRaed_DataTable1(gdtbTenjyo)

        End With
    End Sub


    ''' <summary>
    ''' The dish master is keyed by store and dish code together, so the same dish code can appear
    ''' once under each store. SYO_KIN and NAI_KIN are added as integer columns.
    ''' </summary>
    Private Sub SubDataTable_Ryouri()
        Dim pk(1) As DataColumn
        pk(0) = gdtbRyouri.Columns.Add("TENPO", System.Type.GetType("System.Int32"))
        pk(1) = gdtbRyouri.Columns.Add("CD", System.Type.GetType("System.Int32"))
        gdtbRyouri.PrimaryKey = pk
        gdtbRyouri.Columns.Add("SYO_KIN", System.Type.GetType("System.Int32"))
        gdtbRyouri.Columns.Add("NAI_KIN", System.Type.GetType("System.Int32"))

        With gobjRyouri
            .gintKAISYA = gintIni会社
            .FncRaed_DataTable2(gdtbRyouri)
        End With
    End Sub


    ''' <summary>
    ''' The accommodation table holds an Int32 code and a name, and it is filled through
    ''' FncRaed_DataTable1.
    ''' </summary>
    Private Sub SubDataTable_Hotel()
        Dim pk(0) As DataColumn
        pk(0) = gdtbHotel.Columns.Add("CD", System.Type.GetType("System.Int32"))
        gdtbHotel.Columns.Add("NM", System.Type.GetType("System.String"))
        gdtbHotel.PrimaryKey = pk
        With gobjHotel
            .gintKAISYA = gintIni会社
            .FncRaed_DataTable1(gdtbHotel)
        End With
    End Sub

    ''' <summary>
    ''' The bus company table has the same layout as the accommodation table: an Int32 code key plus
    ''' NM.
    ''' </summary>
    Private Sub SubDataTable_Bus()
        Dim pk(0) As DataColumn
        pk(0) = gdtbBus.Columns.Add("CD", System.Type.GetType("System.Int32"))
        gdtbBus.Columns.Add("NM", System.Type.GetType("System.String"))
        gdtbBus.PrimaryKey = pk
        With gobjBus
            .gintKAISYA = gintIni会社
            .FncRaed_DataTable1(gdtbBus)
        End With
    End Sub

    ''' <summary>
    ''' Returns True when the store code exists in gdtbTenpo. For example, 5 returns True only if a
    ''' row with CD 5 was loaded.
    ''' </summary>
    Private Function FncTenpo_Check(intCD As Integer) As Boolean
        Dim rtn As Boolean = True
        Dim keys(0) As Object  'キーの配列
        ' Zero is treated as "not entered" and passes without a lookup. Every other check function
        ' follows the same rule.
        If intCD = 0 Then Return rtn
        keys(0) = intCD
        Dim dr As DataRow = gdtbTenpo.Rows.Find(keys)
        If dr Is Nothing Then
            rtn = False
        End If
        Return rtn
    End Function


    ''' <summary>
    ''' Same lookup as the store check, against the Int64-keyed staff table.
    ''' </summary>
    Private Function FncTanto_Check(lngCD As Long) As Boolean
        Dim rtn As Boolean = True
        Dim keys(0) As Object  'キーの配列
        If lngCD = 0 Then Return rtn
        keys(0) = lngCD
        Dim dr As DataRow = gdtbTanto.Rows.Find(keys)
        If dr Is Nothing Then
            rtn = False
        End If
        Return rtn
    End Function

    ''' <summary>
    ''' The lookup uses the composite key. For example, (3, 7) returns True only if a row with Main
    ''' 3 and Sub 7 exists.
    ''' </summary>
    Private Function FncSName_Check(intMain As Integer, intSub As Integer) As Boolean
        Dim rtn As Boolean = True
        Dim keys(1) As Object  'キーの配列
        ' Only a zero Sub skips the lookup. A zero Main with a nonzero Sub is still searched, so
        ' (0, 4) needs a row (0, 4).
        If intSub = 0 Then Return rtn
        keys(0) = intMain
        keys(1) = intSub
        Dim dr As DataRow = gdtbSname.Rows.Find(keys)
        If dr Is Nothing Then
            rtn = False
        End If
        Return rtn

    End Function


    ''' <summary>
    ''' Returns False only when a nonzero travel company code has no row in gdtbRyokou.
    ''' </summary>
    Private Function FncRyokou_Check(lngCD As Long) As Boolean
        Dim rtn As Boolean = True
        Dim keys(0) As Object  'キーの配列
        If lngCD = 0 Then Return rtn
        keys(0) = lngCD
        Dim dr As DataRow = gdtbRyokou.Rows.Find(keys)
        If dr Is Nothing Then
            rtn = False
        End If
        Return rtn
    End Function


    ''' <summary>
    ''' The arrangement company check works like the travel company check, against gdtbTehai.
    ''' </summary>
    Private Function FncTehai_Check(lngCD As Long) As Boolean
        Dim rtn As Boolean = True
        Dim keys(0) As Object  'キーの配列
        If lngCD = 0 Then Return rtn
        keys(0) = lngCD
        Dim dr As DataRow = gdtbTehai.Rows.Find(keys)
        If dr Is Nothing Then
            rtn = False
        End If
        Return rtn

    End Function


    ''' <summary>
    ''' Looks up an Integer code in gdtbAnnai, whose key column is Int32.
    ''' </summary>
    Private Function FncAnnai_Check(intCD As Integer) As Boolean
        Dim rtn As Boolean = True
        Dim keys(0) As Object  'キーの配列
        If intCD = 0 Then Return rtn
        keys(0) = intCD
        Dim dr As DataRow = gdtbAnnai.Rows.Find(keys)
        If dr Is Nothing Then
            rtn = False
        End If
        Return rtn

    End Function

    ''' <summary>
    ''' Returns False only when a nonzero code has no row in gdtbTenjyo.
    ''' </summary>
    Private Function FncTenjyo_Check(lngCD As Long) As Boolean
        Dim rtn As Boolean = True
        Dim keys(0) As Object  'キーの配列
        If lngCD = 0 Then Return rtn
        keys(0) = lngCD
        Dim dr As DataRow = gdtbTenjyo.Rows.Find(keys)
        If dr Is Nothing Then
            rtn = False
        End If
        Return rtn
    End Function


    ''' <summary>
    ''' Dishes are checked per store. For example, (3, 15) returns True only if the row (TENPO 3, CD
    ''' 15) exists, while (3, 0) returns True without a lookup.
    ''' </summary>
    Private Function FncRyouri_Check(intTenpo As Integer, intCD As Integer) As Boolean
        Dim rtn As Boolean = True
        Dim keys(1) As Object  'キーの配列
        ' Only the dish code is tested for zero. When it is zero, the store argument is ignored.
        If intCD = 0 Then Return rtn
        keys(0) = intTenpo
        keys(1) = intCD
        Dim dr As DataRow = gdtbRyouri.Rows.Find(keys)
        If dr Is Nothing Then
            rtn = False
        End If

        Return rtn
    End Function

End Class
