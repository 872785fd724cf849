' Stand-in for the maker's master and booking classes ([CLASS]): each reads its master table of the
' company from the database (PostgreSQL here) into the caller's DataTable; clsYOYAKU writes the
' booking tables.
Imports Npgsql

Namespace [CLASS]

    Public MustInherit Class clsMaster
        Public mcnnMate As NpgsqlConnection
        Public mobjcommDB As cls共通処理.clsCommDB
        Public mintKAISYA As Integer

        Public Property gintKAISYA As Integer
            Get
                Return mintKAISYA
            End Get
            Set(value As Integer)
                mintKAISYA = value
            End Set
        End Property

        ' Fills dtb (its key and extra columns already added by the caller) with the company's rows.
        Protected Function FncFill(ByVal strSQL As String, ByVal dtb As DataTable) As Boolean
            Using objCmd As New NpgsqlCommand(strSQL, mcnnMate)
                objCmd.Parameters.AddWithValue("kaisya", mintKAISYA)
                Using objAdapter As New NpgsqlDataAdapter(objCmd)
                    objAdapter.Fill(dtb)
                End Using
            End Using
            Return True
        End Function
    End Class

    Public Class clsTENPO
        Inherits clsMaster
        Public Function fncSQL_DataTable_Index_Get(ByVal dtb As DataTable) As Boolean
            Return FncFill("SELECT cd AS ""CD"", nm AS ""NM"" FROM m_tenpo WHERE kaisya = @kaisya", dtb)
        End Function
    End Class

    Public Class clsTANTO
        Inherits clsMaster
        Public mlngCD As Long
        Public mstrTANTO_Name As String = ""
        Public mintPassWord As Integer
        Public mintLevel As Integer

        Public Function fncSQL_DataTable_Index_Get(ByVal dtb As DataTable) As Boolean
            Return FncFill("SELECT cd AS ""CD"", nm AS ""NM"" FROM m_tanto WHERE kaisya = @kaisya", dtb)
        End Function

        ' True when staff mlngCD is registered; sets its name, password number and level.
        Public Function fncTANTO_Check() As Boolean
            Using objCmd As New NpgsqlCommand("SELECT nm, password, level FROM m_tanto WHERE kaisya = @kaisya AND cd = @cd", mcnnMate)
                objCmd.Parameters.AddWithValue("kaisya", mintKAISYA)
                objCmd.Parameters.AddWithValue("cd", mlngCD)
                Using objReader = objCmd.ExecuteReader()
                    If Not objReader.Read() Then
                        mstrTANTO_Name = ""
                        mintPassWord = 0
                        mintLevel = 0
                        Return False
                    End If
                    mstrTANTO_Name = objReader.GetString(0)
                    mintPassWord = objReader.GetInt32(1)
                    mintLevel = objReader.GetInt32(2)
                    Return True
                End Using
            End Using
        End Function
    End Class

    Public Class clsSYSTEM
        Inherits clsMaster
    End Class

    Public Class clsSNAME
        Inherits clsMaster
        Public Function fncSQL_DataTable_Index_Get(ByVal dtb As DataTable) As Boolean
            Return FncFill("SELECT main AS ""Main"", sub AS ""Sub"", nm AS ""NM"" FROM m_sname WHERE kaisya = @kaisya", dtb)
        End Function
    End Class

    Public Class clsRYOKOU
        Inherits clsMaster
        Public Function FncRaed_DataTable2(ByVal dtb As DataTable) As Boolean
            Return FncFill("SELECT cd AS ""CD"", tanto AS ""TANTO"", kencd AS ""KENCD"", nm AS ""NM"" FROM m_ryokou WHERE kaisya = @kaisya", dtb)
        End Function
    End Class

    Public Class clsTEHAI
        Inherits clsMaster
        Public Function FncRaed_DataTable2(ByVal dtb As DataTable) As Boolean
            Return FncFill("SELECT cd AS ""CD"", tanto AS ""TANTO"", nm AS ""NM"" FROM m_tehai WHERE kaisya = @kaisya", dtb)
        End Function
    End Class

    Public Class clsANNAI
        Inherits clsMaster
        Public Function FncRaed_DataTable2(ByVal dtb As DataTable) As Boolean
            Return FncFill("SELECT cd AS ""CD"", nm AS ""NM"" FROM m_annai WHERE kaisya = @kaisya", dtb)
        End Function
    End Class

    Public Class clsTENJYO
        Inherits clsMaster
        Public Function FncRaed_DataTable1(ByVal dtb As DataTable) As Boolean
            Return FncFill("SELECT cd AS ""CD"", nm AS ""NM"", tel AS ""TEL"" FROM m_tenjyo WHERE kaisya = @kaisya", dtb)
        End Function
    End Class

    Public Class clsRYOURI
        Inherits clsMaster
        Public Function FncRaed_DataTable2(ByVal dtb As DataTable) As Boolean
            Return FncFill("SELECT tenpo AS ""TENPO"", cd AS ""CD"", syo_kin AS ""SYO_KIN"", nai_kin AS ""NAI_KIN"", nm AS ""NM"" FROM m_ryouri WHERE kaisya = @kaisya", dtb)
        End Function
    End Class

    Public Class clsHOTEL
        Inherits clsMaster
        Public Function FncRaed_DataTable1(ByVal dtb As DataTable) As Boolean
            Return FncFill("SELECT cd AS ""CD"", nm AS ""NM"" FROM m_hotel WHERE kaisya = @kaisya", dtb)
        End Function
    End Class

    Public Class clsBUS
        Inherits clsMaster
        Public Function FncRaed_DataTable1(ByVal dtb As DataTable) As Boolean
            Return FncFill("SELECT cd AS ""CD"", nm AS ""NM"" FROM m_bus WHERE kaisya = @kaisya", dtb)
        End Function
    End Class

End Namespace
