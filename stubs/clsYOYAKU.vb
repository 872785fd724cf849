' Stand-in for the maker's booking class ([CLASS].clsYOYAKU): checks a booking number and writes a
' booking's main and sub record into the booking tables (PostgreSQL here), each write in one
' transaction. A field of gudtMainData / gudtSubData is the column of its name without the type
' prefix (intKUBN is kubn).
Imports System.Reflection
Imports Npgsql

Namespace [CLASS]

    Public Class clsYOYAKU
        Inherits clsMaster

        Public Structure udtMainData
            Public intKUBN As Integer
            Public intKAKUTEI As Integer
            Public intR_DATE As Integer
            Public intRS_TIME As Integer
            Public intBANGO As Integer
            Public intKYAKU As Integer
            Public lngRYOKOU As Long
            Public intKEN As Integer
            Public strR_TANTO As String
            Public lngTEHAI As Long
            Public strT_TANTO As String
            Public intANNAI As Integer
            Public lngSER_CODE As Long
            Public intSERS_DATE As Integer
            Public intSERE_DATE As Integer
            Public strDANNAME1 As String
            Public strDANNAME2 As String
            Public strDANNAME3 As String
            Public intTEKI1_CD As Integer
            Public strTEKI1_NM As String
            Public intTYPE_CD As Integer
            Public intPAT_CD As Integer
            Public intSYOKU_CD As Integer
            Public intZEN_HOTEL As Integer
            Public intTOU_HOTEL As Integer
            Public strTEKI2_NM1 As String
            Public strTEKI2_NM2 As String
            Public intKAIKEI_CD As Integer
            Public intSTATUS As Integer
            Public intKAIKEI As Integer
        End Structure

        Public Structure udtSubData
            Public intR_DATE As Integer
            Public intRS_TIME As Integer
            Public intRE_TIME As Integer
            Public strBIKOU As String
            Public intKYA1_NIN As Integer
            Public intKYA1_SYO_CD As Integer
            Public intKYA1_SYO_NIN As Integer
            Public intKYA1_SYO_KIN As Integer
            Public intKYA1_MAI_KIN As Integer
            Public intKYA2_NIN As Integer
            Public intKYA2_SYO_CD As Integer
            Public intKYA2_SYO_NIN As Integer
            Public intKYA2_SYO_KIN As Integer
            Public intKYA2_MAI_KIN As Integer
            Public intKYA3_NIN As Integer
            Public intKYA3_SYO_CD As Integer
            Public intKYA3_SYO_NIN As Integer
            Public intKYA3_SYO_KIN As Integer
            Public intKYA3_MAI_KIN As Integer
            Public intTEN_NIN As Integer
            Public intTEN_SYO_CD As Integer
            Public intTEN_SYO_NIN As Integer
            Public intTEN_SYO_KIN As Integer
            Public intTEN_MAI_KIN As Integer
            Public intJYO_NIN As Integer
            Public intJYO_SYO_CD As Integer
            Public intJYO_SYO_NIN As Integer
            Public intJYO_SYO_KIN As Integer
            Public intJYO_MAI_KIN As Integer
            Public intTA_NIN As Integer
            Public intTA_SYO_CD As Integer
            Public intTA_SYO_NIN As Integer
            Public intTA_SYO_KIN As Integer
            Public intTA_MAI_KIN As Integer
            Public strMEMO1 As String
            Public strMEMO2 As String
            Public strMEMO3 As String
            Public intBUS_CD As Integer
            Public intBUS_DAI As Integer
            Public lngTEN_CD As Long
            Public strRENRAKU As String
            Public strREN_TEL As String
            Public intTANTO As Integer
            Public intSYUDAN As Integer
            Public intHENKOU_D As Integer
            Public intHENKOU_T As Integer
        End Structure

        Public glngSEQ As Long
        Public gintSUBNO As Integer
        Public gintTENPO As Integer
        Public gintTNMTNO As Integer
        Public gstrPGMID As String
        Public gudtMainData As udtMainData
        Public gudtSubData As udtSubData

        Public Sub SubClear_Main()
            gudtMainData = New udtMainData
        End Sub

        Public Sub SubClear_Sub()
            gudtSubData = New udtSubData
        End Sub

        ' True when the company's booking glngSEQ exists.
        Public Function FncYoyaku_SEQ_Check() As Boolean
            Using objCmd As New NpgsqlCommand("SELECT count(*) FROM t_yoyaku_main WHERE kaisya = @kaisya AND seq = @seq", mcnnMate)
                objCmd.Parameters.AddWithValue("kaisya", mintKAISYA)
                objCmd.Parameters.AddWithValue("seq", glngSEQ)
                Return CLng(objCmd.ExecuteScalar()) > 0
            End Using
        End Function

        ' Inserts the main and the sub record in one transaction.
        Public Function FncYoyaku_SubNo_Insert_Syori() As Boolean
            Return FncWrite(False)
        End Function

        ' Replaces the existing booking glngSEQ with the new records in one transaction.
        Public Function Fun1TR_MoveInsert_syori() As Boolean
            Return FncWrite(True)
        End Function

        Private Function FncWrite(ByVal blnReplace As Boolean) As Boolean
            Using objTran = mcnnMate.BeginTransaction()
                Try
                    If blnReplace Then
                        For Each strTable In {"t_yoyaku_sub", "t_yoyaku_main"}
                            Using objCmd As New NpgsqlCommand("DELETE FROM " & strTable & " WHERE kaisya = @kaisya AND seq = @seq", mcnnMate, objTran)
                                objCmd.Parameters.AddWithValue("kaisya", mintKAISYA)
                                objCmd.Parameters.AddWithValue("seq", glngSEQ)
                                objCmd.ExecuteNonQuery()
                            End Using
                        Next
                    End If
                    SubInsert("t_yoyaku_main", gudtMainData, objTran, "tnmtno", "pgmid")
                    SubInsert("t_yoyaku_sub", gudtSubData, objTran)
                    objTran.Commit()
                    Return True
                Catch ex As Exception
                    objTran.Rollback()
                    Return False
                End Try
            End Using
        End Function

        Private Sub SubInsert(ByVal strTable As String, ByVal objData As Object, ByVal objTran As NpgsqlTransaction, ParamArray strExtra() As String)
            Dim lstColumns As New List(Of String) From {"kaisya", "seq", "subno", "tenpo"}
            lstColumns.AddRange(strExtra)
            Using objCmd As New NpgsqlCommand("", mcnnMate, objTran)
                objCmd.Parameters.AddWithValue("kaisya", mintKAISYA)
                objCmd.Parameters.AddWithValue("seq", glngSEQ)
                objCmd.Parameters.AddWithValue("subno", gintSUBNO)
                objCmd.Parameters.AddWithValue("tenpo", gintTENPO)
                objCmd.Parameters.AddWithValue("tnmtno", gintTNMTNO)
                objCmd.Parameters.AddWithValue("pgmid", If(gstrPGMID, ""))
                For Each objField As FieldInfo In objData.GetType().GetFields()
                    Dim strColumn As String = objField.Name.Substring(3).ToLower()
                    lstColumns.Add(strColumn)
                    objCmd.Parameters.AddWithValue(strColumn, If(objField.GetValue(objData), CObj("")))
                Next
                objCmd.CommandText = "INSERT INTO " & strTable & " (" & String.Join(", ", lstColumns) &
                                     ") VALUES (@" & String.Join(", @", lstColumns) & ")"
                objCmd.ExecuteNonQuery()
            End Using
        End Sub

    End Class

End Namespace
