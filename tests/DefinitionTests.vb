Imports System.Linq

' F9 定義確認 and Shift+F9 定義変更 through FrmH7832RS_変更.
Public Class DefinitionTests

    Private Shared ReadOnly DefinitionFile As String = Path.Combine(AppFolder, "INI", "H7832RS_予約CSV取込.xml")

    <Fact>
    Public Sub F9_ShowsTheFileReadOnly()
        Dim frm = StartMainForm()
        Dim strShown As String = Nothing
        FormAnswer = Sub(f)
                         strShown = Ctl(Of Label)(f, "lblM37").Text & "|" & Ctl(Of CheckBox)(f, "ChkT37").Checked & "|" &
                                    Ctl(Of TextBox)(f, "TxtC37").Text & "|" & Ctl(Of CheckBox)(f, "ChkM28").Checked & "|" &
                                    Ctl(Of TextBox)(f, "TxtC37").Enabled & "|" & Ctl(Of cntFkeyPanel.cntFkeyPanel)(f, "CntFP").mcntFPintF_FUNC(12)
                         f.Close()
                     End Sub
        Press(frm, Keys.F9)
        Assert.Equal("備考|True|35|True|False|False", strShown)
        frm.Close()
    End Sub

    <Fact>
    Public Sub ShiftF9_SavesChangesThatTheMainScreenUses()
        Try
            Dim frm = StartMainForm()
            FormAnswer = Sub(f)
                             Ctl(Of CheckBox)(f, "ChkT37").Checked = False
                             Ctl(Of TextBox)(f, "txtSyubetu_Nm").Text = "ABC"
                             CallPrivate(f, "FrmH7832RS_変更_KeyDown", f, New KeyEventArgs(Keys.F12))
                         End Sub
            Press(frm, Keys.F9, blnShift:=True)
            Assert.Equal("種別の行があります。種別は : ABC です。 ", Ctl(Of Label)(frm, "lbl種別").Text)
            Assert.Equal(0, gudt項目Data(37).intFlag)
            Assert.Contains("備考,0000,035,00000,000,0000,0040,,", File.ReadAllText(DefinitionFile, Text.Encoding.GetEncoding("Shift_JIS")))
            FileAnswer = WriteCsv(Row(202701150001))
            Press(frm, Keys.F11)
            Assert.Equal({"ファイルの種別が違います。"}, Messages.ToArray())
            frm = StartMainForm()
            Assert.Equal("ABC", gstr種別)
            frm.Close()
        Finally
            File.Delete(DefinitionFile)
        End Try
    End Sub

End Class
