' Stand-in for the report engine (GrapeCity.ActiveReports, not served by NuGet): a plain section
' report (page header, detail, page footer holding labels and text boxes bound to the data
' source's columns) that Run() lays out into A4 pages drawn with System.Drawing, a viewer control
' that shows the pages, a PDF export (page images, written with PDFsharp) and printing. There is
' no printer device here: Print sends the pages to the named printer where the machine has it,
' and else writes them as a PDF into Printer.SpoolFolder (set from the common settings file).
Imports System.Drawing.Printing
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace GrapeCity.ActiveReports

    Public Class SectionReport
        Public Const PaperWidth As Single = 8.27F        'A4, inches
        Public Const PaperHeight As Single = 11.69F
        Public Const Margin As Single = 0.4F
        Public Const Dpi As Integer = 150

        Public PageHeader As New SectionReportModel.PageHeader
        Public Detail As New SectionReportModel.Detail
        Public PageFooter As New SectionReportModel.PageFooter
        Public DataSource As DataTable
        Public Document As New Document.SectionDocument

        ' Lays the rows of DataSource out in pages: the page header at the top of each page, as many
        ' details as fit, the page footer at the bottom.
        Public Sub Run()
            Document.Pages.Clear()
            Dim intRow As Integer = 0
            Do
                Dim bmpPage As New Bitmap(CInt(PaperWidth * Dpi), CInt(PaperHeight * Dpi))
                bmpPage.SetResolution(Dpi, Dpi)
                Document.Pages.Add(bmpPage)
                Using g = Graphics.FromImage(bmpPage)
                    g.Clear(Color.White)
                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                    Dim sngTop As Single = Margin
                    PageHeader.Draw(g, sngTop, Nothing, Document.Pages.Count)
                    sngTop += PageHeader.Height
                    Dim sngBottom As Single = PaperHeight - Margin - PageFooter.Height
                    Do While intRow < DataSource.Rows.Count AndAlso sngTop + Detail.Height <= sngBottom
                        Detail.Draw(g, sngTop, DataSource.Rows(intRow), Document.Pages.Count)
                        sngTop += Detail.Height
                        intRow += 1
                    Loop
                    PageFooter.Draw(g, sngBottom, Nothing, Document.Pages.Count)
                End Using
            Loop While intRow < DataSource.Rows.Count
        End Sub
    End Class

    ' Shows the pages of a document one under the other.
    Public Class Viewer
        Inherits Panel

        Public Document As Document.SectionDocument

        Public Sub New()
            Me.AutoScroll = True
            Me.BackColor = Color.DimGray
        End Sub

        Public Sub LoadDocument(ByVal objDocument As Document.SectionDocument)
            Document = objDocument
            Me.Controls.Clear()
            Dim intTop As Integer = 8
            For Each bmpPage In objDocument.Pages
                Dim pic As New PictureBox With {.Image = bmpPage, .SizeMode = PictureBoxSizeMode.Zoom,
                                                .Width = bmpPage.Width * 2 \ 3, .Height = bmpPage.Height * 2 \ 3}
                pic.Location = New Point(8, intTop)
                Me.Controls.Add(pic)
                intTop += pic.Height + 8
            Next
        End Sub
    End Class

End Namespace

Namespace GrapeCity.ActiveReports.SectionReportModel

    Public MustInherit Class ARControl
        Public Left, Top, Width, Height As Single        'inches within the section
        Public Text As String = ""
        Public Font As New Font("IPAGothic", 9.0F)
        Public Alignment As StringAlignment = StringAlignment.Near
    End Class

    Public Class Label
        Inherits ARControl
    End Class

    ' DataField names a column of the data source; "PageNumber" is the page being laid out.
    Public Class TextBox
        Inherits ARControl
        Public DataField As String = ""
    End Class

    Public MustInherit Class Section
        Public Height As Single
        Public Controls As New List(Of ARControl)

        Friend Sub Draw(ByVal g As Graphics, ByVal sngTop As Single, ByVal row As DataRow, ByVal intPage As Integer)
            For Each ctl In Controls
                Dim strText As String = ctl.Text
                Dim txt = TryCast(ctl, TextBox)
                If txt IsNot Nothing AndAlso txt.DataField = "PageNumber" Then
                    strText = CStr(intPage)
                ElseIf txt IsNot Nothing AndAlso row IsNot Nothing AndAlso txt.DataField <> "" Then
                    strText = CStr(row(txt.DataField))
                End If
                Using fmt As New StringFormat With {.Alignment = ctl.Alignment, .Trimming = StringTrimming.EllipsisCharacter}
                    g.DrawString(strText, ctl.Font, Brushes.Black,
                                 New RectangleF((SectionReport.Margin + ctl.Left) * SectionReport.Dpi, (sngTop + ctl.Top) * SectionReport.Dpi,
                                                ctl.Width * SectionReport.Dpi, ctl.Height * SectionReport.Dpi), fmt)
                End Using
            Next
        End Sub
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class Detail
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

End Namespace

Namespace GrapeCity.ActiveReports.Document

    Public Class SectionDocument
        Public Pages As New List(Of Bitmap)
        Public Printer As New Printer

        ' Prints the pages on Printer.PrinterName; without that printer they go into the spool folder
        ' as a PDF, and a message says so.
        Public Sub Print()
            If PrinterSettings.InstalledPrinters.Cast(Of String)().Contains(Printer.PrinterName) Then
                Dim intPage As Integer = 0
                Using objPrint As New PrintDocument
                    objPrint.PrinterSettings.PrinterName = Printer.PrinterName
                    AddHandler objPrint.PrintPage, Sub(sender, e)
                                                       e.Graphics.DrawImage(Pages(intPage), e.PageBounds)
                                                       intPage += 1
                                                       e.HasMorePages = intPage < Pages.Count
                                                   End Sub
                    objPrint.Print()
                End Using
            Else
                Dim strFile = System.IO.Path.Combine(Printer.SpoolFolder, "spool_" & Format(Now, "yyyyMMddHHmmssfff") & ".pdf")
                Export.PdfExport.Export(Me, strFile)
                MsgBox("プリンター「" & Printer.PrinterName & "」がないため、" & strFile & " に出力しました。")
            End If
        End Sub
    End Class

    Public Class Printer
        Public Shared SpoolFolder As String = System.IO.Path.GetTempPath()
        Public PrinterName As String = ""
    End Class

End Namespace

Namespace GrapeCity.ActiveReports.Export

    ' Writes the pages of a document into a PDF file, one page image a page.
    Public Class PdfExport
        Public Shared Sub Export(ByVal objDocument As Document.SectionDocument, ByVal strFile As String)
            Using objPdf As New PdfDocument
                For Each bmpPage In objDocument.Pages
                    Dim objPage = objPdf.AddPage()
                    objPage.Width = XUnit.FromInch(SectionReport.PaperWidth)
                    objPage.Height = XUnit.FromInch(SectionReport.PaperHeight)
                    Using gfx = XGraphics.FromPdfPage(objPage), ms As New System.IO.MemoryStream
                        bmpPage.Save(ms, Imaging.ImageFormat.Png)
                        ms.Position = 0
                        gfx.DrawImage(XImage.FromStream(ms), 0, 0, objPage.Width.Point, objPage.Height.Point)
                    End Using
                Next
                objPdf.Save(strFile)
            End Using
        End Sub
    End Class

End Namespace
