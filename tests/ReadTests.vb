Imports System.Linq

' F11 検索, F10 読込 and F3 中止, and the checks a row goes through.
Public Class ReadTests

    Private Shared Function Pick(ByVal strFile As String) As mFrmH7832RS
        Dim frm = StartMainForm()
        FileAnswer = strFile
        Press(frm, Keys.F11)
        Return frm
    End Function

    Private Shared Function Keys_On(ByVal frm As Form) As Integer()
        Dim fp = Ctl(Of cntFkeyPanel.cntFkeyPanel)(frm, "CntFP")
        Return Enumerable.Range(1, 12).Where(Function(n) fp.mcntFPintF_FUNC(n)).ToArray()
    End Function

    <Fact>
    Public Sub F11_PicksFileAndCountsDataRows()
        Dim strFile = WriteCsv(Row(202701150001), Row(202701150002), Row(202701150003))
        Dim frm = Pick(strFile)
        Assert.Equal("予約ＣＳＶ取込処理_H7832RS.csv", gobjCommDB.mstrCSV_Read_Title)
        Assert.Equal(strFile, Ctl(Of TextBox)(frm, "txtCSV_File").Text)
        Assert.Equal("3", Ctl(Of Label)(frm, "lblRead_Co").Text)
        Assert.Equal({1, 3, 10}, Keys_On(frm))
        Press(frm, Keys.F3)
        Assert.Equal("", Ctl(Of Label)(frm, "lblRead_Co").Text)
        Assert.Equal({1, 3, 9, 11}, Keys_On(frm))
        frm.Close()
    End Sub

    <Fact>
    Public Sub F10_CountsRowsAndNotesEachFault()
        Dim frm = Pick(WriteCsv(Row(202701150001),
                                Row(202701150002, 1, 9, 5, 20261332, 37, 0, 42, 0, 70, "x", 72, "")))
        Press(frm, Keys.F10)
        Assert.Equal("1", Ctl(Of Label)(frm, "lblOK_Co").Text)
        Assert.Equal("1", Ctl(Of Label)(frm, "lblNG_Co").Text)
        Assert.Equal(0, gudtYoyaku(1).mintERR)
        Assert.Equal(" ,店舗(9),利用日(20261332),バス台数(N),依頼者名称(Z)", gudtYoyaku(2).mstrErr)
        Assert.Equal({1, 3, 5, 6, 7, 8, 12}, Keys_On(frm))
        frm.Close()
    End Sub

    <Fact>
    Public Sub F11_RejectsShortRowAndCancel()
        Dim frm = Pick(WriteCsv(Row(202701150001), "1,2,3,4,5,6,7,8,9,10"))
        Assert.Equal("ファイルフォーマットエラーがありました" & vbCrLf & vbCrLf & "行番号 : 4" & vbCrLf & "カラムが : 10 カラムしかありません。", Messages.Single())
        Assert.Equal("", Ctl(Of TextBox)(frm, "txtCSV_File").Text)
        FileAnswer = Nothing
        Press(frm, Keys.F11)
        Assert.Equal(1, gobjCommDB.mintCSV_Read_Status)
        Assert.Equal({1, 3, 9, 11}, Keys_On(frm))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Checks_NumericZeroByteDateTimeSeqAndMasters()
        Dim frm = Pick(WriteCsv(
            Row(202701150001, 1, "", 36, "12345", 37, 0, 42, 0),
            Row(202701320001, 33, 250000, 34, 123, 76, 20260230),
            Row(202701150000, 23, 9, 26, 999, 69, 99, 74, 7, 71, 9),
            Row(202701150004, 1, 2, 18, "あいうえおかきくけこさしすせそたちつてとなにぬねのは"),
            Row(202701150005, 9, "123456789012345678901", 12, "99999999999999999999")))
        Press(frm, Keys.F10)
        Assert.Equal(" ,店舗(Z),客１人数(B)", gudtYoyaku(1).mstrErr)
        Assert.Equal(" ,予約番号(202701320001),利用開始時間(250000)", gudtYoyaku(2).mstrErr)
        Assert.Equal(123, gudtYoyaku(2).gintRE_TIME)
        Assert.Equal(" ,予約番号(202701150000),ﾀｲﾌﾟｺｰﾄﾞ(9),前泊ﾎﾃﾙｺｰﾄﾞ(999),バス会社(99),添乗員ｺｰﾄﾞ(9),受付者ｺｰﾄﾞ(7)", gudtYoyaku(3).mstrErr)
        Assert.Equal(" ,団体名称１(B),客２食事ｺｰﾄﾞ(2)", gudtYoyaku(4).mstrErr)
        Assert.Equal(" ,旅行会社ｺｰﾄﾞ(B),手配会社ｺｰﾄﾞ(B)", gudtYoyaku(5).mstrErr)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Defaults_FromAgencyAndArrangerWhenTheirColumnsAreOff()
        Dim frm = Pick(WriteCsv(Row(202701150001, 10, 13, 11, "X", 13, "Y")))
        gudt項目Data(12).intFlag = 0
        gudt項目Data(13).intFlag = 0
        gudt項目Data(15).intFlag = 0
        Press(frm, Keys.F10)
        Assert.Equal(26, gudtYoyaku(1).gintKEN)
        Assert.Equal("田中", gudtYoyaku(1).gstrR_TANTO)
        Assert.Equal("小林", gudtYoyaku(1).gstrT_TANTO)
        frm.Close()
    End Sub

End Class
