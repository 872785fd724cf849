Imports System.Linq

' Shift+F1 担当者: the lookup, the password and the header.
Public Class StaffTests

    ' Answers the lookup with staff lngCD (0: Esc) and the password dialog with the next of strPassWords.
    Private Shared Function Answer(ByVal lngCD() As Long, ByVal strPassWords() As String) As Action(Of Form)
        Dim intPick As Integer = 0, intPass As Integer = 0
        Return Sub(f)
                   If TypeOf f Is frmMASTER_GET.mfrmMASTER_GET Then
                       Dim dgv = f.Controls.OfType(Of DataGridView)().First()
                       Dim lngWant = lngCD(intPick) : intPick += 1
                       Dim row = dgv.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) CLng(r.Cells(0).Value) = lngWant)
                       If row Is Nothing Then f.Close() : Return
                       dgv.CurrentCell = row.Cells(0)
                       CallPrivate(f, "subPick")
                   ElseIf TypeOf f Is cls共通処理.frmPassWord Then
                       f.Controls.OfType(Of TextBox)().First().Text = strPassWords(intPass) : intPass += 1
                       CallPrivate(f, "txtPassWord_KeyDown", Nothing, New KeyEventArgs(Keys.Enter))
                   Else
                       f.Close()
                   End If
               End Sub
    End Function

    <Fact>
    Public Sub ShiftF1_PicksStaffWithoutPassword()
        Dim frm = StartMainForm()
        FormAnswer = Answer({3}, {})
        Press(frm, Keys.F1, blnShift:=True)
        Dim hp = Ctl(Of cntHaedPanel.cntHeadPanel)(frm, "CntHP")
        Assert.Equal("00003", hp.mcntHP_NAME(8))
        Assert.Equal("鈴木 一郎", hp.mcntHP_NAME(9))
        Assert.Equal(3L, glngIni担当者)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Password_WrongReopensLookupRightSetsStaff()
        Dim frm = StartMainForm()
        FormAnswer = Answer({2, 2}, {"1111", "1234"})
        Press(frm, Keys.F1, blnShift:=True)
        Assert.Equal({"パスワードが違います。担当者入力できません"}, Messages.ToArray())
        Dim hp = Ctl(Of cntHaedPanel.cntHeadPanel)(frm, "CntHP")
        Assert.Equal("佐藤 花子", hp.mcntHP_NAME(9))
        Assert.Equal(9, gintIni担当Level)
        Assert.True(frm.Enabled)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Lookup_EscLeavesStaffAndUnknownDefaultAsksForOne()
        Dim frm = StartMainForm(Answer({1}, {}), "00009")
        Dim hp = Ctl(Of cntHaedPanel.cntHeadPanel)(frm, "CntHP")
        Assert.Equal("山田 太郎", hp.mcntHP_NAME(9))
        FormAnswer = Answer({0}, {})
        Press(frm, Keys.F1, blnShift:=True)
        Assert.Equal("山田 太郎", hp.mcntHP_NAME(9))
        Assert.Equal(1L, glngIni担当者)
        frm.Close()
    End Sub

End Class
