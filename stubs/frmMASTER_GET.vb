' Stand-in for the maker's master lookup form (frmMASTER_GET.mfrmMASTER_GET): lists code and name
' of one master of the company from the database; Enter or a double-click picks a row, Esc or
' closing picks nothing.
Imports System.Text.RegularExpressions
Imports Npgsql

Namespace frmMASTER_GET

    Public Class mfrmMASTER_GET
        Inherits Form

        Public mobjCmn As cls共通処理.clsCommDB
        Public mcnnMate As NpgsqlConnection
        Public mblnInCond1_Flag As Boolean
        Public mstrInCond1_Name As String = ""
        Public mlngInCond1_From As Long
        Public mlngInCond1_To As Long
        Public mblnInCond2_Flag As Boolean
        Public mstrInCond2_Name As String = ""
        Public mlngInCond2_From As Long
        Public mlngInCond2_To As Long
        Public mintInMaster As Integer
        Public mintInKaisya As Integer
        Public mblnOutFlag As Boolean
        Public mlngOutCD As Long

        ' Master number -> table (14: staff).
        Private Shared ReadOnly mdicTable As New Dictionary(Of Integer, String) From {{14, "m_tanto"}}

        Private WithEvents dgvList As New DataGridView With {
            .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False,
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False,
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}

        Public Sub New()
            Me.Text = "マスター検索"
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.Size = New Size(420, 450)
            Me.KeyPreview = True
            Me.Controls.Add(dgvList)
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            mblnOutFlag = False
            Dim dtbList As New DataTable
            Dim strTable As String = Nothing
            If mdicTable.TryGetValue(mintInMaster, strTable) Then
                Using objCmd As New NpgsqlCommand("", mcnnMate)
                    Dim strSQL As String = "SELECT cd AS ""コード"", nm AS ""名称"" FROM " & strTable & " WHERE kaisya = @kaisya"
                    objCmd.Parameters.AddWithValue("kaisya", mintInKaisya)
                    strSQL &= FncCond(objCmd, 1, mblnInCond1_Flag, mstrInCond1_Name, mlngInCond1_From, mlngInCond1_To)
                    strSQL &= FncCond(objCmd, 2, mblnInCond2_Flag, mstrInCond2_Name, mlngInCond2_From, mlngInCond2_To)
                    objCmd.CommandText = strSQL & " ORDER BY cd"
                    Using objAdapter As New NpgsqlDataAdapter(objCmd)
                        objAdapter.Fill(dtbList)
                    End Using
                End Using
            End If
            dgvList.DataSource = dtbList
        End Sub

        Private Shared Function FncCond(ByVal objCmd As NpgsqlCommand, ByVal intNo As Integer, ByVal blnFlag As Boolean,
                                        ByVal strName As String, ByVal lngFrom As Long, ByVal lngTo As Long) As String
            If Not blnFlag OrElse Not Regex.IsMatch(strName, "^[A-Za-z_][A-Za-z0-9_]*$") Then Return ""
            objCmd.Parameters.AddWithValue("from" & intNo, lngFrom)
            objCmd.Parameters.AddWithValue("to" & intNo, lngTo)
            Return " AND " & strName & " BETWEEN @from" & intNo & " AND @to" & intNo
        End Function

        Private Sub subPick()
            If dgvList.CurrentRow Is Nothing Then Exit Sub
            mlngOutCD = CLng(dgvList.CurrentRow.Cells(0).Value)
            mblnOutFlag = True
            Me.Close()
        End Sub

        Private Sub dgvList_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvList.CellDoubleClick
            If e.RowIndex >= 0 Then subPick()
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            If keyData = Keys.Enter Then
                subPick()
                Return True
            ElseIf keyData = Keys.Escape Then
                Me.Close()
                Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

    End Class

End Namespace
