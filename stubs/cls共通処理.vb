' Stand-in for the maker's common library (cls共通処理): the common settings file, the database
' connection (PostgreSQL through Npgsql stands in for the original server), the message table, the
' booking counter, the CSV/PDF file dialogs and the staff password dialog.
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports Npgsql

Namespace cls共通処理

    ' The common settings file INI\初期設定.xml; Xmlオラクル holds the database connection.
    Public Class clsXml初期設定
        Public Xml会社 As String
        Public Xml店舗 As String
        Public Xml名称 As String
        Public Xml端末 As String
        Public Xml端末名称 As String
        Public Xml担当者 As String
        Public Xml複数起動 As String
        Public Xmlオラクル As String
        Public XmlCSV_READ_PATH As String
        Public XmlCSV_READ_PATHLast As String
        Public XmlCSV_READ_Last As String
        Public XmlCSV_WRITE_PATH As String
        Public XmlCSV_WRITE_PATHLast As String
        Public XmlCSV_WRITE_Last As String
        Public XmlEXCEL_PATH As String
        Public XmlPDF_PATH As String
        Public XmlLOG_PATH As String
        Public XmlLOG As String
        Public Xml端末Level As String
        Public Xml担当Level As String
        Public XmlメンテMode As String
        Public Xml実行チェック As String
        Public XmlSuperPassWord As String
        Public XmlPrintNo As String
        Public Xml検索 As String
        Public Xml処理店舗 As String
        Public Xmlプリンター As String
        Public Xml週開始曜日 As String
        Public Xml下代表示 As String
        Public XmlTotalPage As String
        Public XmlSPOOL_PATH As String          'プリンターがない時の印刷先（レポートエンジンの代わり）
    End Class

    Public Class clsCommDB

        Public Const mstrINI_File As String = "初期設定.xml"

        Public mstrPATH As String
        Public mcnnMate As New NpgsqlConnection
        Public Xml初期設定 As New clsXml初期設定
        Public gintSYS_TYPE As Integer
        Public mintSYSDATE As Integer
        Public mintSYSDATE_Time As Integer
        Public mstrMsg_1 As String = ""
        Public mintYoyakuSEQ_999 As Integer

        Public mstrCSV_Read_Title As String
        Public mstrCSV_Read_Path As String
        Public mstrCSV_Raed_Name As String
        Public mstrCSV_Read_File_Name As String
        Public mintCSV_Read_Status As Integer

        Public mstrCSV_Write_Title As String
        Public mstrCSV_Write_Path As String
        Public mstrCSV_Write_Name As String
        Public mstrCSV_Write_Filter As String
        Public mstrCSV_Write_Filter_Chk As String
        Public mstrCSV_Write_File_Name As String
        Public mintCSV_Write_Status As Integer

        Private ReadOnly mserializer As New XmlSerializer(GetType(clsXml初期設定))

        Private ReadOnly Property mstrINI_Path As String
            Get
                Return Path.Combine(mstrPATH, "INI", mstrINI_File)
            End Get
        End Property

        ' Reads the common settings file; False when it is missing or unreadable.
        Public Function pfc共通開始(ByVal objOwner As Object) As Boolean
            Try
                Using objReader As New StreamReader(mstrINI_Path)
                    Xml初期設定 = DirectCast(mserializer.Deserialize(objReader), clsXml初期設定)
                End Using
                If Xml初期設定.XmlSPOOL_PATH <> "" Then GrapeCity.ActiveReports.Document.Printer.SpoolFolder = Xml初期設定.XmlSPOOL_PATH
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ' Writes the settings back into the common settings file.
        Public Sub psb共通終了()
            Using objWriter As New StreamWriter(mstrINI_Path, False)
                mserializer.Serialize(objWriter, Xml初期設定)
            End Using
        End Sub

        Public Function pfcDBOpen() As Boolean
            Try
                mcnnMate = New NpgsqlConnection(Xml初期設定.Xmlオラクル)
                mcnnMate.Open()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Sub pfcGetSysdate()
            Using objCmd As New NpgsqlCommand("SELECT to_char(now(), 'YYYYMMDD')::int, to_char(now(), 'HH24MISS')::int", mcnnMate)
                Using objReader = objCmd.ExecuteReader()
                    objReader.Read()
                    mintSYSDATE = objReader.GetInt32(0)
                    mintSYSDATE_Time = objReader.GetInt32(1)
                End Using
            End Using
        End Sub

        ' Message intFrom (to intTo) of the message table into mstrMsg_1; False when there is none.
        Public Function FncGET_MSG(ByVal intFrom As Integer, ByVal intTo As Integer) As Boolean
            Using objCmd As New NpgsqlCommand("SELECT msg FROM m_message WHERE no BETWEEN @from AND @to ORDER BY no LIMIT 1", mcnnMate)
                objCmd.Parameters.AddWithValue("from", intFrom)
                objCmd.Parameters.AddWithValue("to", intTo)
                Dim objMsg As Object = objCmd.ExecuteScalar()
                If objMsg Is Nothing Then Return False
                mstrMsg_1 = CStr(objMsg)
                Return True
            End Using
        End Function

        ' The next value of the company's booking counter into mintYoyakuSEQ_999.
        Public Sub pfcGetYoyakuSEQ_999()
            Using objCmd As New NpgsqlCommand("UPDATE t_yoyaku_seq SET seq = seq + 1 WHERE kaisya = @kaisya RETURNING seq", mcnnMate)
                objCmd.Parameters.AddWithValue("kaisya", CInt(Xml初期設定.Xml会社))
                mintYoyakuSEQ_999 = CInt(objCmd.ExecuteScalar())
            End Using
        End Sub

        ' Open-file dialog. Status 0 chosen, 1 cancelled, 2 folder not reachable, 3 other failure.
        Public Sub pfcCSV_READ_Main()
            Try
                If Not Directory.Exists(mstrCSV_Read_Path) Then
                    mintCSV_Read_Status = 2
                    Exit Sub
                End If
                Using dlg As New OpenFileDialog
                    dlg.Title = mstrCSV_Read_Title
                    dlg.InitialDirectory = mstrCSV_Read_Path
                    dlg.FileName = mstrCSV_Raed_Name
                    ' File names are matched without regard to case, as on the original system.
                    dlg.Filter = "CSVファイル(" & mstrCSV_Read_File_Name & ")|" & mstrCSV_Read_File_Name & ";" &
                                 mstrCSV_Read_File_Name.ToLower() & "|すべてのファイル(*.*)|*.*"
                    If dlg.ShowDialog() <> DialogResult.OK Then
                        mintCSV_Read_Status = 1
                        Exit Sub
                    End If
                    mstrCSV_Read_File_Name = dlg.FileName
                    mstrCSV_Read_Path = Path.GetDirectoryName(dlg.FileName)
                    mintCSV_Read_Status = 0
                End Using
            Catch ex As Exception
                mintCSV_Read_Status = 3
            End Try
        End Sub

        ' Save-file dialog. Status 0 chosen, 1 cancelled, 2 folder not reachable, 3 other failure.
        Public Sub pfcCSV_Write_Main()
            Try
                If Not Directory.Exists(mstrCSV_Write_Path) Then
                    mintCSV_Write_Status = 2
                    Exit Sub
                End If
                Using dlg As New SaveFileDialog
                    dlg.Title = mstrCSV_Write_Title
                    dlg.InitialDirectory = mstrCSV_Write_Path
                    dlg.FileName = mstrCSV_Write_Name
                    dlg.Filter = mstrCSV_Write_Filter
                    If dlg.ShowDialog() <> DialogResult.OK Then
                        mintCSV_Write_Status = 1
                        Exit Sub
                    End If
                    mstrCSV_Write_File_Name = dlg.FileName
                    If Not mstrCSV_Write_File_Name.EndsWith(mstrCSV_Write_Filter_Chk, StringComparison.OrdinalIgnoreCase) Then
                        mstrCSV_Write_File_Name &= mstrCSV_Write_Filter_Chk.ToLower()
                    End If
                    mstrCSV_Write_Path = Path.GetDirectoryName(mstrCSV_Write_File_Name)
                    mintCSV_Write_Status = 0
                End Using
            Catch ex As Exception
                mintCSV_Write_Status = 3
            End Try
        End Sub

        ' Writes strData as one record line of mstrCSV_Write_File_Name; a new file when blnAppend
        ' is False. False when the file can't be written.
        Public Function pfcCSV_Write_Item(ByVal strPGMID As String, ByVal blnAppend As Boolean, ByVal strData As String) As Boolean
            Try
                Using objWriter As New StreamWriter(mstrCSV_Write_File_Name, blnAppend, Encoding.Default)
                    objWriter.Write(strData.TrimEnd(ControlChars.Cr, ControlChars.Lf) & vbCrLf)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class

    ' The staff password dialog: ShowDialog asks for a number, mintPassWord holds what was typed.
    Public Class frmPassWord
        Inherits Form

        Public mintPassWord As Integer
        Private WithEvents txtPassWord As New TextBox With {.PasswordChar = "*"c, .Width = 200}

        Public Sub New()
            Me.Text = "パスワード"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ClientSize = New Size(240, 80)
            Me.Controls.Add(New Label With {.Text = "パスワードを入力してください", .AutoSize = True, .Location = New Point(20, 12)})
            txtPassWord.Location = New Point(20, 40)
            Me.Controls.Add(txtPassWord)
        End Sub

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            txtPassWord.Text = ""
            mintPassWord = 0
            txtPassWord.Focus()
        End Sub

        Private Sub txtPassWord_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPassWord.KeyDown
            If e.KeyCode = Keys.Enter Then
                mintPassWord = CInt(Val(txtPassWord.Text))
                Me.Close()
            ElseIf e.KeyCode = Keys.Escape Then
                Me.Close()
            End If
        End Sub

    End Class

End Namespace
