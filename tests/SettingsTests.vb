' Shift+F5 設定 through FrmH7832RS_設定.
Public Class SettingsTests

    <Fact>
    Public Sub ShiftF5_SavesFoldersIntoGlobalsAndSettingsFile()
        Dim strFolder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "h7832rs_in_" & Guid.NewGuid().ToString("N"))).FullName
        Dim frm = StartMainForm()
        FormAnswer = Sub(f)
                         Ctl(Of TextBox)(f, "txtCSV_READ_PATH").Text = strFolder
                         Ctl(Of TextBox)(f, "txtプリンター").Text = "PRN1"
                         CallPrivate(f, "FrmH7832RS_設定_KeyDown", f, New KeyEventArgs(Keys.F12))
                     End Sub
        Press(frm, Keys.F5, blnShift:=True)
        Assert.Equal(strFolder, gstrIniCSV_READ_PATH)
        Assert.Equal("PRN1", gstrIniプリンター)
        FormAnswer = Sub(f)
                         Ctl(Of TextBox)(f, "txtPDF_PATH").Text = "/nowhere"
                         CallPrivate(f, "FrmH7832RS_設定_KeyDown", f, New KeyEventArgs(Keys.F1))
                     End Sub
        Press(frm, Keys.F5, blnShift:=True)
        Assert.Equal("/tmp", gstrIniPDF_PATH)
        FileAnswer = Nothing
        Press(frm, Keys.F11)
        Assert.Equal(strFolder, gobjCommDB.mstrCSV_Read_Path)
        frm.Close()
        Dim strSaved = File.ReadAllText(SettingsFile)
        Assert.Contains("<XmlCSV_READ_PATH>" & strFolder & "</XmlCSV_READ_PATH>", strSaved)
        Assert.Contains("<XmlPDF_PATH>/tmp</XmlPDF_PATH>", strSaved)
    End Sub

End Class
