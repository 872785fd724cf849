Imports System.Linq
Imports System.Reflection
Imports Npgsql

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs the program's main form as its Sub Main does, and answers the modal windows it opens:
' message boxes are recorded and closed; a file dialog is given FileAnswer (Nothing cancels it)
' and the name it proposed is kept; any other modal form is handed to FormAnswer.
Public Module FormDriver

    Public Messages As New List(Of String)
    Public FileAnswer As String
    Public ProposedFileName As String
    Public FormAnswer As Action(Of Form)
    Public ReadOnly Property AppFolder As String = AppDomain.CurrentDomain.BaseDirectory
    Private WithEvents mtmrModal As New Timer With {.Interval = 100}
    Private ReadOnly mflgPrivate As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    Public ReadOnly Property SettingsFile As String = Path.Combine(AppFolder, "INI", "初期設定.xml")

    ' Starts from the shipped settings file, with strStaff as the default staff.
    Public Function StartMainForm(Optional ByVal answer As Action(Of Form) = Nothing, Optional ByVal strStaff As String = "00001") As mFrmH7832RS
        Dim strShipped = File.ReadAllText(Path.Combine(AppFolder, "..", "..", "..", "..", "src", "INI", "初期設定.xml"))
        File.WriteAllText(SettingsFile, strShipped.Replace("<Xml担当者>00001<", "<Xml担当者>" & strStaff & "<"))
        For Each frmLeft As Form In Application.OpenForms.Cast(Of Form)().ToList()
            frmLeft.Close()
        Next
        gobjCommDB = New cls共通処理.clsCommDB
        gobjTenpo = New [CLASS].clsTENPO : gobjTanto = New [CLASS].clsTANTO : gobjSystm = New [CLASS].clsSYSTEM
        gobjSname = New [CLASS].clsSNAME : gobjRyokou = New [CLASS].clsRYOKOU : gobjTehai = New [CLASS].clsTEHAI
        gobjAnnai = New [CLASS].clsANNAI : gobjTenjyo = New [CLASS].clsTENJYO : gobjRyouri = New [CLASS].clsRYOURI
        gobjHotel = New [CLASS].clsHOTEL : gobjBus = New [CLASS].clsBUS : gobjYoyaku = New [CLASS].clsYOYAKU
        gobjPassWord = New cls共通処理.frmPassWord
        gdtbTenpo = New DataTable : gdtbTanto = New DataTable : gdtbSname = New DataTable : gdtbRyokou = New DataTable
        gdtbTehai = New DataTable : gdtbAnnai = New DataTable : gdtbTenjyo = New DataTable : gdtbRyouri = New DataTable
        gdtbHotel = New DataTable : gdtbBus = New DataTable
        Messages.Clear()
        FileAnswer = Nothing
        FormAnswer = If(answer, Sub(f) f.Close())
        mtmrModal.Start()
        Dim frm As New mFrmH7832RS
        frm.Show()
        Pump()
        Return frm
    End Function

    Public Sub Pump()
        For intI = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Next
    End Sub

    ' A function key as the form's KeyDown gets it; with blnShift, Shift is held around it.
    Public Sub Press(ByVal frm As Form, ByVal key As Keys, Optional ByVal blnShift As Boolean = False)
        If blnShift Then CallPrivate(frm, "FrmH7832RS_KeyDown", frm, New KeyEventArgs(Keys.ShiftKey Or Keys.Shift))
        CallPrivate(frm, "FrmH7832RS_KeyDown", frm, New KeyEventArgs(key Or If(blnShift, Keys.Shift, Keys.None)))
        If blnShift Then CallPrivate(frm, "FrmH7832RS_KeyUp", frm, New KeyEventArgs(Keys.ShiftKey))
        Pump()
    End Sub

    Public Function CallPrivate(ByVal obj As Object, ByVal strName As String, ParamArray args() As Object) As Object
        Try
            Return obj.GetType().GetMethod(strName, mflgPrivate).Invoke(obj, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Public Function Ctl(Of T As Control)(ByVal frm As Form, ByVal strName As String) As T
        Return DirectCast(frm.Controls.Find(strName, True)(0), T)
    End Function

    Public Function Db() As NpgsqlConnection
        Dim cnn As New NpgsqlConnection("Host=localhost;Port=55432;Database=h7832rs;Username=postgres")
        cnn.Open()
        Return cnn
    End Function

    Public Function DbScalar(ByVal strSQL As String) As Object
        Using cnn = Db(), cmd As New NpgsqlCommand(strSQL, cnn)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Sub mtmrModal_Tick(sender As Object, e As EventArgs) Handles mtmrModal.Tick
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim strType As String = frm.GetType().FullName
            If strType.EndsWith("MessageBoxForm") Then
                Messages.Add(CStr(frm.GetType().GetField("msgbox_text", mflgPrivate).GetValue(frm)))
                frm.Close()
            ElseIf strType.EndsWith("DialogForm") Then
                Dim cboName = frm.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() Is GetType(ComboBox))
                ProposedFileName = cboName.Text
                If FileAnswer Is Nothing Then
                    frm.Controls.OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
                Else
                    cboName.Text = FileAnswer
                    frm.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                End If
            ElseIf frm.Modal AndAlso Not frm.Disposing Then
                mtmrModal.Stop()
                FormAnswer(frm)
                mtmrModal.Start()
            End If
        Next
    End Sub

End Module
