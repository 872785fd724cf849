Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export

'予約ＣＳＶ取込処理　エラーリスト（gintPrintType 1:表示 2:印刷 3:ＰＤＦ）
Public Class mFrmRptPrint
    Inherits System.Windows.Forms.Form

    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Friend WithEvents Viewer1 As GrapeCity.ActiveReports.Viewer
    ''' <summary>
    ''' Created when the form is constructed: Load gives it its data and runs it, and Shown prints
    ''' or exports the same Document. Because of this, Load must have finished before Shown uses the
    ''' pages.
    ''' </summary>
    Public mrpt As New rptH7832RS

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CntFP = New cntFkeyPanel.cntFkeyPanel()
        Me.Viewer1 = New GrapeCity.ActiveReports.Viewer()
        Me.SuspendLayout()
        '
        'CntFP
        '
        Me.CntFP.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(1012, 100)
        Me.CntFP.TabStop = False
        '
        'Viewer1
        '
        Me.Viewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Viewer1.Name = "Viewer1"
        '
        'mFrmRptPrint
        '
        Me.ClientSize = New System.Drawing.Size(1013, 713)
        Me.Controls.Add(Me.Viewer1)
        Me.Controls.Add(Me.CntFP)
        Me.KeyPreview = True
        Me.Name = "mFrmRptPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エラーリスト"
        Me.ResumeLayout(False)
    End Sub

    Private Sub mFrmRptPrint_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim intI As Integer
        Dim dtbErr As New DataTable

        'エラー行（ＣＳＶ書出しと同じ項目）
        For Each strColumn In {"ライン", "店舗", "予約番号", "利用日", "団体名", "エラー内容"}
            dtbErr.Columns.Add(strColumn, GetType(String))
        Next
        ' Index 0 is skipped. Each later entry whose mintERR is not zero becomes one row, and its
        ' array index goes in the first column. For example, gudtYoyaku(3) with mintERR = 2 gives
        ' a row whose first column is "3".
        For intI = 1 To gudtYoyaku.Length - 1
            With gudtYoyaku(intI)
                If .mintERR <> 0 Then
                    ' "#0" always prints at least one digit, so 0 gives "0". Commas in the error
                    ' text become spaces, keeping the text the same as in the CSV output.
                    dtbErr.Rows.Add(Format(intI, "#0"), Format(.gintTENPO, "#0"), Format(.glngSEQ, "#0"), Format(.gintR_DATE, "#0"),
                                    .gstrDANNAME1 + .gstrDANNAME2 + .gstrDANNAME3, Replace(.mstrErr, ",", " "))
                End If
            End With
        Next
        ' The DataSource must be set before Run. Run must come before LoadDocument, which shows
        ' the pages that Run produced.
        mrpt.DataSource = dtbErr
        mrpt.Run()

        CntFP.mcntFP_Init()
        CntFP.mcntFPintF_FUNC(1) = True         'F1 終了
        CntFP.mcntFPstrL_NAME(1) = "F1"
        CntFP.mcntFPstrB_NAME(1) = "終了"
        CntFP.mcntFPcolBColor(1) = Color.LightCoral
        CntFP.mcntFPcolFColor(1) = Color.Black
        CntFP.cntsubFP_Disp(1)
        Viewer1.LoadDocument(mrpt.Document)

    End Sub

    Private Sub mFrmRptPrint_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' gintPrintType 1 (display) matches no case, so the form stays open as a viewer. Cases 2
        ' and 3 close the form as soon as they are done.
        Select Case gintPrintType
            Case 2                              '印刷
                ' An empty gstrPrinterNm falls back to the printer from the settings file.
                mrpt.Document.Printer.PrinterName = If(gstrPrinterNm <> "", gstrPrinterNm, gstrIniプリンター)
                mrpt.Document.Print()
                Me.Close()
            Case 3                              'ＰＤＦ
                ' The PDF is written to the file name held in mstrCSV_Write_File_Name.
                PdfExport.Export(mrpt.Document, gobjCommDB.mstrCSV_Write_File_Name)
                Me.Close()
        End Select
    End Sub

    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        ' F1 is the only key that does anything here, so any other number is ignored.
        If e = 1 Then Me.Close()                ' F1:終了
    End Sub

    Private Sub mFrmRptPrint_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Only F1 to F12 are forwarded, and there is no Shift layer. KeyPreview lets the form see
        ' these keys while the viewer has focus.
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F12 Then
            CntFP.cntFkey_Down_Chk(CInt(e.KeyCode - Keys.F1 + 1))
        End If
    End Sub

End Class
