Imports System.Linq

' F5 ｴﾗｰ表示, F6 ｴﾗｰ印字 and F7 ｴﾗｰＰＤＦ through mFrmRptPrint.
Public Class ReportTests

    ' A read file with intBad faulty rows (unknown store) between two good ones.
    Private Shared Function ReadErrors(ByVal intBad As Integer) As mFrmH7832RS
        Dim frm = StartMainForm()
        Dim lstRows As New List(Of String) From {Row(202701150001)}
        For intI = 1 To intBad
            lstRows.Add(Row(202701150100 + intI, 1, 9, 37, 0, 42, 0))
        Next
        lstRows.Add(Row(202701150002))
        FileAnswer = WriteCsv(lstRows.ToArray())
        Press(frm, Keys.F11)
        Press(frm, Keys.F10)
        Return frm
    End Function

    Private Shared Function Message(ByVal frm As Form) As String
        Return Ctl(Of cntFkeyPanel.cntFkeyPanel)(frm, "CntFP").mcntFPstrMsg
    End Function

    ' F5, and the report of the preview it opened.
    Private Shared Function Preview(ByVal frm As Form) As rptH7832RS
        Dim rpt As rptH7832RS = Nothing
        FormAnswer = Sub(f)
                         rpt = DirectCast(f, mFrmRptPrint).mrpt
                         f.Close()
                     End Sub
        Press(frm, Keys.F5)
        Return rpt
    End Function

    <Fact>
    Public Sub F5_PreviewShowsTheFaultyRows()
        Dim frm = ReadErrors(3)
        Dim rpt = Preview(frm)
        Assert.Equal({"2", "3", "4"}, rpt.DataSource.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("ライン"))).ToArray())
        Assert.Equal("  店舗(9)", rpt.DataSource.Rows(0)("エラー内容"))
        Assert.Single(rpt.Document.Pages)
        Dim bmpPage = rpt.Document.Pages(0)
        Dim intTop = CInt((GrapeCity.ActiveReports.SectionReport.Margin + rpt.PageHeader.Height) * bmpPage.VerticalResolution)
        Assert.Contains(Enumerable.Range(0, bmpPage.Width \ 2), Function(x) Enumerable.Range(intTop, 37).Any(Function(y) bmpPage.GetPixel(x, y).R < 128))
        frm.Close()
    End Sub

    <Fact>
    Public Sub F5_ManyRowsRunOverNumberedPages()
        Dim frm = ReadErrors(60)
        Dim rpt = Preview(frm)
        Assert.Equal(60, rpt.DataSource.Rows.Count)
        Assert.Equal(2, rpt.Document.Pages.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub F6_PrintsIntoTheSpoolWithoutAPrinter()
        Dim frm = ReadErrors(3)
        Dim strSpool = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "h7832rs_spool_" & Guid.NewGuid().ToString("N"))).FullName
        GrapeCity.ActiveReports.Document.Printer.SpoolFolder = strSpool
        FormAnswer = Sub(f) Return
        Press(frm, Keys.F6)
        Pump()
        Dim strPdf = Directory.GetFiles(strSpool, "*.pdf").Single()
        Assert.StartsWith("%PDF", File.ReadAllText(strPdf).Substring(0, 4))
        Assert.Contains(strPdf, Messages.Single())
        Assert.Equal("印刷が終了しました", Message(frm))
        frm.Close()
    End Sub

    <Fact>
    Public Sub F7_WritesThePdfAndCancelWritesNothing()
        Dim frm = ReadErrors(3)
        Dim strPdf = Path.Combine(Path.GetTempPath(), "h7832rs_" & Guid.NewGuid().ToString("N") & ".PDF")
        FormAnswer = Sub(f) Return
        FileAnswer = strPdf
        Press(frm, Keys.F7)
        Pump()
        Assert.Equal("予約ＣＳＶ取込処理_H7832RS.PDF", ProposedFileName)
        Assert.StartsWith("%PDF", File.ReadAllText(strPdf).Substring(0, 4))
        FileAnswer = Nothing
        Dim lstShown As New List(Of Form)
        FormAnswer = Sub(f) lstShown.Add(f)
        Press(frm, Keys.F7)
        Assert.Empty(lstShown)
        Assert.Equal("アクセスできないか、無効なディレクトリです", Message(frm))
        frm.Close()
    End Sub

End Class
