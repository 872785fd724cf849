' Loads a comma-separated file in two passes over the same file. The first pass checks the
' optional type header and the column counts, then records the file name and the number of data
' rows. The second pass splits each data row and runs every mapped field through numeric,
' zero/blank and size checks, filling one record per row and counting OK and NG rows. The flags
' gint1LineFlag and gint2LineFlag decide how many leading lines are headers and are read by both
' passes. On-screen progress is updated as rows are read.
Option Strict Off
Option Explicit On

Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports

Partial Public Class mFrmH7832RS
    Inherits System.Windows.Forms.Form

#Region "CSV-INPUT"
    ''' <summary>
    ''' Returns False and shows a message at the first bad line, so later lines are never examined;
    ''' on success it also stores the file name and the data row count.
    ''' </summary>
    Private Function FncCSV_File_Cheak(ByVal strFile As String) As Boolean

        Dim wstrMsg01 As String
        Dim StRd_CSV As System.IO.StreamReader
        Dim wstrbuff As String
        Dim wstrAryReadCsv() As String
        Dim wintGyou_No As Integer

        FncCSV_File_Cheak = True

        ' Reads with the system default ANSI encoding, not UTF-8.
        StRd_CSV = New System.IO.StreamReader(strFile, System.Text.Encoding.Default)
        wintGyou_No = 0

        Do While StRd_CSV.Peek <> -1

            '１レコード読み込み処理
            wintGyou_No = wintGyou_No + 1

            'CSVレコード内　カラム読込み　Gstr種別
            wstrbuff = StRd_CSV.ReadLine()
            ' A plain comma split with no quote handling, so a quoted value containing a comma
            ' counts as two columns.
            wstrAryReadCsv = Split(wstrbuff, ",")

            ' When the first line is a header, its first column must match gstr種別 after trimming
            ' both sides; the check is skipped when gstr種別 is empty.
            If gint1LineFlag > 0 And wintGyou_No = 1 And gstr種別 <> "" Then
                If wstrAryReadCsv(0).Trim = gstr種別.Trim Then
                Else
                    MsgBox("ファイルの種別が違います。")
                    FncCSV_File_Cheak = False
                    Exit Do
                End If

            End If

            If wintGyou_No = 1 Then
                If gint1LineFlag > 0 Or gint2LineFlag > 0 Then
                Else
                    ' Only too few columns is an error; extra columns are accepted.
                    If wstrAryReadCsv.Length < gintMax_colam Then
                        wstrMsg01 = "ファイルフォーマットエラーがありました" & vbCrLf & vbCrLf & _
                                 "行番号 : " & Format(wintGyou_No, "#0") & vbCrLf & _
                                 "カラムが : " & Format(wstrAryReadCsv.Length, "#0") & " カラムしかありません。"

                        MsgBox(wstrMsg01)
                        FncCSV_File_Cheak = False
                        Exit Do

                    End If
                End If
            End If

            '２行目判断
            If wintGyou_No = 2 Then
                If gint1LineFlag > 0 And gint2LineFlag > 0 Then
                Else
                    If wstrAryReadCsv.Length < gintMax_colam Then
                        wstrMsg01 = "ファイルフォーマットエラーがありました" & vbCrLf & vbCrLf & _
                                 "行番号 : " & Format(wintGyou_No, "#0") & vbCrLf & _
                                 "カラムが : " & Format(wstrAryReadCsv.Length, "#0") & " カラムしかありません。"

                        MsgBox(wstrMsg01)
                        FncCSV_File_Cheak = False
                        Exit Do

                    End If
                End If
            End If

            If wintGyou_No > 2 Then
                If wstrAryReadCsv.Length < gintMax_colam Then
                    wstrMsg01 = "ファイルフォーマットエラーがありました" & vbCrLf & vbCrLf & _
                             "行番号 : " & Format(wintGyou_No, "#0") & vbCrLf & _
                             "カラムが : " & Format(wstrAryReadCsv.Length, "#0") & " カラムしかありません。"

                    MsgBox(wstrMsg01)
                    FncCSV_File_Cheak = False
                    Exit Do

                End If
            End If

        Loop
        StRd_CSV.Close()

        If FncCSV_File_Cheak = True Then
            gstrCSV_File_Name = strFile
            If gint1LineFlag > 0 Then
                ' Subtracts one line per header flag, e.g. 5 lines with both flags set gives 3
                ' data rows.
                wintGyou_No = wintGyou_No - 1
            End If
            If gint2LineFlag > 0 Then
                wintGyou_No = wintGyou_No - 1
            End If

            ' A file holding only header lines, or nothing at all, is rejected here.
            If wintGyou_No < 1 Then
                MsgBox("有効なデーターがありません。")
                FncCSV_File_Cheak = False
            Else

                gintCSV_File_Co = wintGyou_No
            End If
        End If

    End Function

#End Region

#Region "IN-Main"
    ''' <summary>
    ''' Resets the OK/NG counters and the record array, then passes each non-header line to
    ''' FncCSV_Data_処理 with a 1-based data index.
    ''' </summary>
    Private Function FncCSV読込処理(ByVal strFile As String) As Boolean
        Dim wstrbuff As String
        Dim wstrAryReadCsv() As String
        Dim StRd_CSV As System.IO.StreamReader
        Dim wintGyou_No, wintData_No As Integer

        FncCSV読込処理 = True

        StRd_CSV = New System.IO.StreamReader(strFile, System.Text.Encoding.Default)
        gintOK_Co = 0
        gintNG_Co = 0


        wintGyou_No = 0
        wintData_No = 0
        ' Index 0 is left unused, because wintData_No is incremented before the first row is
        ' stored, so rows start at 1.
        ReDim gudtYoyaku(0)

        ' The progress bar maximum is taken from the text of lblRead_Co, with an implicit
        ' conversion under Option Strict Off.
        CntFP.mcntFPintPbar(0) = lblRead_Co.Text.Trim
        CntFP.mcntFPintPbar(1) = 0
        CntFP.cntsubFP_Disp(6)

        Try
            Do While StRd_CSV.Peek <> -1

                wstrbuff = StRd_CSV.ReadLine()
                wstrAryReadCsv = Split(wstrbuff, ",")

                wintGyou_No = wintGyou_No + 1

                If wintGyou_No = 1 Then
                    If gint1LineFlag > 0 Or gint2LineFlag > 0 Then
                    Else
                        wintData_No = wintData_No + 1

                        If FncCSV_Data_処理(wstrbuff, wintData_No) = False Then

                            FncCSV読込処理 = False
                            Exit Do

                        End If
                    End If
                End If
                If wintGyou_No = 2 Then

                    If gint1LineFlag > 0 And gint2LineFlag > 0 Then

                    Else

                        wintData_No = wintData_No + 1

                        If FncCSV_Data_処理(wstrbuff, wintData_No) = False Then

                            FncCSV読込処理 = False
                            Exit Do

                        End If
                    End If
                End If
                If wintGyou_No > 2 Then
                    wintData_No = wintData_No + 1

                    If FncCSV_Data_処理(wstrbuff, wintData_No) = False Then

                        FncCSV読込処理 = False
                        Exit Do

                    End If
                End If

                ' Counts physical lines, headers included, so the labels refresh on every 100th
                ' line of the file.
                If wintGyou_No Mod 100 = 0 Then
                    lblOK_Co.Text = Format(gintOK_Co, "#,##0")
                    lblNG_Co.Text = Format(gintNG_Co, "#,##0")
                    lblOK_Co.Refresh()
                    lblNG_Co.Refresh()


                End If

                CntFP.mcntFPintPbar(1) = wintData_No
                CntFP.cntsubFP_Disp(6)


            Loop
        Finally
            ' The reader is closed even if a row's processing throws.
            StRd_CSV.Close()
        End Try
    End Function

    ''' <summary>
    ''' Grows gudtYoyaku by one slot per row, then matches each CSV column to the field definitions
    ''' in slots 2 to 80 that are enabled and mapped to that 1-based column.
    ''' </summary>
    Private Function FncCSV_Data_処理(ByVal strData As String, ByVal intLine As Integer) As Boolean
        Dim wstrAryReadCsv() As String
        Dim i1, i2 As Integer

        FncCSV_Data_処理 = True

        ReDim Preserve gudtYoyaku(intLine)
        SubGobjYoyaku_New(intLine)
        wstrAryReadCsv = Split(strData, ",")

        For i1 = 0 To gintMax_colam - 1
            For i2 = 2 To 80
                If gudt項目Data(i2).intFlag = 1 Then

                    ' intColam is 1-based, e.g. a definition with intColam 3 takes
                    ' wstrAryReadCsv(2).
                    If gudt項目Data(i2).intColam = i1 + 1 Then
                        If FncCSV_Data_Check_Main(intLine, i2, wstrAryReadCsv(i1).Trim) Then

                        Else
                            FncCSV_Data_処理 = False
                            Exit For
                        End If
                    End If
                End If
            Next
            ' Leaves the outer column loop too once a field check has returned False.
            If FncCSV_Data_処理 = False Then
                Exit For
            End If
        Next

        ' A row counts as OK only if its record's mintERR is still 0 after all of its fields are
        ' processed.
        If gudtYoyaku(intLine).mintERR = 0 Then
            gintOK_Co = gintOK_Co + 1
        Else
            gintNG_Co = gintNG_Co + 1
        End If

    End Function

    ''' <summary>
    ''' Stores the field value when it passes all three checks; otherwise it writes "1" to slot 90
    ''' and the field name with a suffix to slot 91: (N) for numeric, (Z) for zero/blank, (B) for
    ''' size.
    ''' </summary>
    Private Function FncCSV_Data_Check_Main(ByVal intLine As Integer, ByVal intXml As Integer, ByVal strData As String) As Boolean
        Dim wintByteCheck As Integer
        Dim wint数値型check As Integer
        Dim wint0check As Integer
        Dim wstr項目名 As String = gudt項目Data(intXml).strName.Trim

        FncCSV_Data_Check_Main = True

        wint数値型check = gudt項目Data(intXml).intNumeric
        wint0check = gudt項目Data(intXml).intZero
        wintByteCheck = gudt項目Data(intXml).intByte

        ' In VB an empty string equals Nothing, so an empty field becomes " " for text or "0" for
        ' numeric, and the later checks see that value.
        If strData = Nothing Then
            If wint数値型check = 0 Then
                strData = " "
            Else
                strData = "0"
            End If
        End If

        ' Numeric format is checked before the zero and length checks because those call CDbl,
        ' which throws on non-numeric text.
        If FncNumeric_check(strData, wint数値型check) Then

            If FncZero_check(strData, wint0check, wint数値型check) Then

                If FncByte_check(strData, wintByteCheck, wint数値型check) Then
                    FncCSV_Data_Set(intLine, intXml, strData)
                Else
                    FncCSV_Data_Set(intLine, 90, "1")
                    FncCSV_Data_Set(intLine, 91, wstr項目名 & "(B)")
                End If


            Else
                FncCSV_Data_Set(intLine, 90, "1")
                FncCSV_Data_Set(intLine, 91, wstr項目名 & "(Z)")
            End If
        Else
            FncCSV_Data_Set(intLine, 90, "1")
            FncCSV_Data_Set(intLine, 91, wstr項目名 & "(N)")

        End If

    End Function
    Private Function FncNumeric_check(ByVal strData As String, ByVal intNumeric As Integer) As Boolean

        FncNumeric_check = True

        ' Text fields (intNumeric 0) always pass this check.
        If intNumeric = 1 Then
            If IsNumeric(strData) Then
            Else

                FncNumeric_check = False

            End If
        End If

    End Function


    ''' <summary>
    ''' A required numeric field fails when its rounded value is 0; a required text field fails when
    ''' it is blank after trimming.
    ''' </summary>
    Private Function FncZero_check(ByVal strData As String, ByVal intZero As Integer, ByVal intNumeric As Integer) As Boolean

        FncZero_check = True

        If intNumeric = 1 Then
            If intZero = 1 Then
                ' The value is rounded first, so "0.4" counts as zero and fails a required check.
                If Math.Round(CDbl(strData)) = 0 Then
                    FncZero_check = False
                End If
            End If
        Else
            If intZero = 1 Then
                ' An empty text field was turned into " " earlier, and it trims to empty here, so
                ' a required text field that was left empty fails.
                If Trim(strData) = Nothing Then
                    FncZero_check = False
                End If
            End If
        End If

    End Function
    ''' <summary>
    ''' For text, intByte limits the Shift_JIS byte length, where full-width characters take 2
    ''' bytes; for numbers, intByte is a digit count.
    ''' </summary>
    Private Function FncByte_check(ByVal strData As String, ByVal intByte As Integer, ByVal intnumeric As Integer) As Boolean
        Dim wintByteCount As Integer
        Dim wlngMax As Long

        FncByte_check = True

        '数値ならMaxカラムMAX値をセット
        If intnumeric = 0 Then
            'Shift-JIS に変換  おおよそのバイト数を取得
            wintByteCount = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(strData)
            If wintByteCount > intByte Then
                FncByte_check = False
            End If
        Else
            ' For example, intByte 3 gives a maximum of 999; only the upper bound is tested, so
            ' negative values pass.
            wlngMax = (10 ^ intByte) - 1
            ' Math.Round uses banker's rounding, so 999.4 passes and 999.5 rounds to 1000 and
            ' fails.
            If Math.Round(CDbl(strData)) > wlngMax Then
                FncByte_check = False
            End If
        End If

    End Function

#End Region
End Class
