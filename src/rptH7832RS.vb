Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel

'予約ＣＳＶ取込処理　エラーリスト
'DataSource の列 : ライン, 店舗, 予約番号, 利用日, 団体名, エラー内容
Public Class rptH7832RS
    Inherits SectionReport

    ''' <summary>
    ''' The layout is built in code, in inches. It reads gHeaderTitle, gstrPGMID,
    ''' gudt帳票ヘッダー項目Data(0) and gstrH7832RSTitle when the object is created, so they must be set
    ''' before New. mFrmRptPrint creates this report as soon as that form is constructed.
    ''' </summary>
    Public Sub New()

        Dim fntTitle As New Font("IPAGothic", 14.0F, FontStyle.Bold)

        'ページヘッダー : タイトル、プログラムＩＤ、日付、ページ、列タイトル
        PageHeader.Height = 0.9F
        PageHeader.Controls.Add(New Label With {.Text = gHeaderTitle, .Font = fntTitle, .Left = 0, .Top = 0, .Width = 4.5F, .Height = 0.35F})
        PageHeader.Controls.Add(New Label With {.Text = gstrPGMID, .Left = 4.6F, .Top = 0.05F, .Width = 0.9F, .Height = 0.25F})
        ' The date is taken when the report is constructed, not when Run lays it out.
        PageHeader.Controls.Add(New Label With {.Text = Format(Now, "yyyy/MM/dd"), .Left = 5.5F, .Top = 0.05F, .Width = 1.0F, .Height = 0.25F})
        ' "PageNumber" is a reserved DataField filled with the page being laid out. It is
        ' right-aligned so the number sits against the "頁" label at 7.0.
        PageHeader.Controls.Add(New TextBox With {.DataField = "PageNumber", .Left = 6.5F, .Top = 0.05F, .Width = 0.5F, .Height = 0.25F,
                                                  .Alignment = StringAlignment.Far})
        PageHeader.Controls.Add(New Label With {.Text = "頁", .Left = 7.0F, .Top = 0.05F, .Width = 0.3F, .Height = 0.25F})
        ' The column titles come from element 0 of the header data. Their Left values match the
        ' detail columns below: for example, title 3 starts at 1.0, the same as 予約番号. The titles
        ' end at 0.55 + 0.25 = 0.8, inside the 0.9 header height.
        Dim udtHead As udt帳票ヘッダー項目Data = gudt帳票ヘッダー項目Data(0)
        PageHeader.Controls.Add(New Label With {.Text = udtHead.mstrHeaderNm1, .Left = 0, .Top = 0.55F, .Width = 0.5F, .Height = 0.25F})
        PageHeader.Controls.Add(New Label With {.Text = udtHead.mstrHeaderNm2, .Left = 0.5F, .Top = 0.55F, .Width = 0.5F, .Height = 0.25F})
        PageHeader.Controls.Add(New Label With {.Text = udtHead.mstrHeaderNm3, .Left = 1.0F, .Top = 0.55F, .Width = 1.1F, .Height = 0.25F})
        PageHeader.Controls.Add(New Label With {.Text = udtHead.mstrHeaderNm4, .Left = 2.1F, .Top = 0.55F, .Width = 0.8F, .Height = 0.25F})
        PageHeader.Controls.Add(New Label With {.Text = udtHead.mstrHeaderNm5, .Left = 2.9F, .Top = 0.55F, .Width = 1.9F, .Height = 0.25F})
        PageHeader.Controls.Add(New Label With {.Text = udtHead.mstrHeaderNm6, .Left = 4.8F, .Top = 0.55F, .Width = 2.6F, .Height = 0.25F})

        '明細
        Detail.Height = 0.25F
        ' Each DataField must match a column name that mFrmRptPrint_Load adds, spelled exactly the
        ' same. The line and store columns are right-aligned. The columns run from 0 to 4.8 + 2.6
        ' = 7.4 inches.
        Detail.Controls.Add(New TextBox With {.DataField = "ライン", .Left = 0, .Top = 0, .Width = 0.4F, .Height = 0.25F, .Alignment = StringAlignment.Far})
        Detail.Controls.Add(New TextBox With {.DataField = "店舗", .Left = 0.5F, .Top = 0, .Width = 0.4F, .Height = 0.25F, .Alignment = StringAlignment.Far})
        Detail.Controls.Add(New TextBox With {.DataField = "予約番号", .Left = 1.0F, .Top = 0, .Width = 1.1F, .Height = 0.25F})
        Detail.Controls.Add(New TextBox With {.DataField = "利用日", .Left = 2.1F, .Top = 0, .Width = 0.8F, .Height = 0.25F})
        Detail.Controls.Add(New TextBox With {.DataField = "団体名", .Left = 2.9F, .Top = 0, .Width = 1.9F, .Height = 0.25F})
        Detail.Controls.Add(New TextBox With {.DataField = "エラー内容", .Left = 4.8F, .Top = 0, .Width = 2.6F, .Height = 0.25F})

        'ページフッター
        PageFooter.Height = 0.3F
        ' The footer holds only the report title, with no data field.
        PageFooter.Controls.Add(New Label With {.Text = gstrH7832RSTitle, .Left = 0, .Top = 0, .Width = 4.0F, .Height = 0.25F})

    End Sub

End Class
