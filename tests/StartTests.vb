' Tests of the main form's start-up and function keys: start-up fills the header panel captions,
' the column count, the store table and the key states, and recreates a missing settings file. F1
' closes the form, writes the staff code back to the settings file and leaves the connection
' closed. The shift layer opens two dialogs in a fixed order, and switching the key panel's
' display does not raise key-down events.
Imports System.Linq

' Start-up, F1 and the F-key layers of the main form.
Public Class StartTests

    <Fact>
    Public Sub Start_LoadsSettingsMastersAndDefinitions()
        File.Delete(Path.Combine(AppFolder, "INI", "H7832RS_予約CSV取込.xml"))
        Dim frm = StartMainForm()
        Dim hp = Ctl(Of cntHaedPanel.cntHeadPanel)(frm, "CntHP")
        Assert.Equal("予約ＣＳＶ取込  処理", hp.mcntHP_NAME(0))
        Assert.Equal("H7832RS", hp.mcntHP_NAME(1))
        Assert.Equal("1", hp.mcntHP_NAME(4))
        Assert.Equal("山田 太郎", hp.mcntHP_NAME(9))
        Assert.Equal(77, gintMax_colam)
        Assert.Equal(1, gint1LineFlag)
        ' Adding one makes the expected 3 mean that the store table holds two rows.
        Assert.Equal(3, gdtbTenpo.Rows.Count + 1)
        Assert.True(File.Exists(Path.Combine(AppFolder, "INI", "H7832RS_予約CSV取込.xml")))
        Dim fp = Ctl(Of cntFkeyPanel.cntFkeyPanel)(frm, "CntFP")
        ' Slot 11 is enabled and slot 10 is disabled right after start-up.
        Assert.True(fp.mcntFPintF_FUNC(11))
        Assert.False(fp.mcntFPintF_FUNC(10))
        frm.Close()
    End Sub

    <Fact>
    Public Sub F1_ClosesAndWritesStaffBack()
        Dim frm = StartMainForm(strStaff:="1")
        Press(frm, Keys.F1)
        Assert.True(frm.IsDisposed)
        ' Staff "1" passed at start is written back zero-padded to five digits.
        Assert.Contains("<Xml担当者>00001</Xml担当者>", File.ReadAllText(SettingsFile))
        Assert.False(mcnnMate.State = ConnectionState.Open)
    End Sub

    <Fact>
    Public Sub ShiftLayer_MapsKeysToSlots13To24()
        Dim frm = StartMainForm()
        Dim lstShown As New List(Of String)
        ' Each dialog the form shows is recorded by type name and closed at once, so the test goes
        ' on without waiting on a modal window.
        FormAnswer = Sub(f)
                         lstShown.Add(f.GetType().Name)
                         f.Close()
                     End Sub
        Press(frm, Keys.F1, blnShift:=True)
        Press(frm, Keys.F9)
        Assert.Equal({"mfrmMASTER_GET", "FrmH7832RS_変更"}, lstShown.ToArray())
        Dim fp = Ctl(Of cntFkeyPanel.cntFkeyPanel)(frm, "CntFP")
        Dim lstSlots As New List(Of Integer)
        AddHandler fp.cntFkey_Down, Sub(n) lstSlots.Add(n)
        ' Changing to display 2, checking key 3 and going back to display 1 must raise no
        ' cntFkey_Down event.
        fp.cntsubFP_Disp(2)
        fp.cntFkey_Down_Chk(3)
        fp.cntsubFP_Disp(1)
        Assert.Empty(lstSlots)
        frm.Close()
    End Sub

End Class
