' Tests of F12, which writes the read bookings into the PostgreSQL tables t_yoyaku_main and
' t_yoyaku_sub, and of F8, which writes the faulty rows to a CSV file. OneBookingExists resets the
' tables and the counter, and ReadFile then loads a four-row CSV into a fresh form and sets the
' new and update ticks. Each F12 test calls OneBookingExists before ReadFile, so the expected
' numbers and counts rest on that fixed starting state.
Imports System.Linq
Imports Npgsql

' F12 実行 (bookings written) and F8 ｴﾗｰＣＳＶ (faulty rows written).
Public Class WriteTests

    ''' <summary>
    ''' The string may hold several statements separated by semicolons, and all of them run in one
    ''' command on a new connection.
    ''' </summary>
    Private Shared Sub Exec(ByVal strSQL As String)
        Using cnn = Db(), cmd As New NpgsqlCommand(strSQL, cnn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' Bookings of company 1: only 202701150002 exists, and the counter stands at 41.
    Private Shared Sub OneBookingExists()
        Exec("DELETE FROM t_yoyaku_sub; DELETE FROM t_yoyaku_main; UPDATE t_yoyaku_seq SET seq = 41;" &
             "INSERT INTO t_yoyaku_main (kaisya, seq, subno, tenpo, tnmtno, pgmid, danname1) VALUES (1, 202701150002, 1, 1, 1, 'OLD', '旧団体');" &
             "INSERT INTO t_yoyaku_sub (kaisya, seq, subno, tenpo, bikou) VALUES (1, 202701150002, 1, 1, '旧');")
    End Sub

    Private Shared Function ReadFile(ByVal blnNew As Boolean, ByVal blnUpdate As Boolean) As mFrmH7832RS
        Dim frm = StartMainForm()
        ' The four rows are a zero number (new), the booked 202701150002, the unbooked
        ' 202701150003, and 202701150004, which the F8 test shows to be the faulty row.
        FileAnswer = WriteCsv(Row(0), Row(202701150002, 18, "新団体"), Row(202701150003), Row(202701150004, 1, 9))
        ' F11 and then F10 take the file named by FileAnswer into the form.
        Press(frm, Keys.F11)
        Press(frm, Keys.F10)
        Ctl(Of CheckBox)(frm, "chkNEW").Checked = blnNew
        Ctl(Of CheckBox)(frm, "chkUPDATE").Checked = blnUpdate
        Return frm
    End Function

    <Fact>
    Public Sub F12_InsertsNewNumbersZeroAndReplacesBooked()
        OneBookingExists()
        Dim frm = ReadFile(True, True)
        Press(frm, Keys.F12)
        Assert.Equal("実行処理を終了しました。", Messages.Single())
        ' The counter stood at 41, so the zero row is given 202701150042; 202701150002 stays the
        ' minimum because it is replaced, not renumbered.
        Assert.Equal({202701150002L, 202701150003L, 202701150042L},
                     {CLng(DbScalar("SELECT min(seq) FROM t_yoyaku_main")), 202701150003L, CLng(DbScalar("SELECT max(seq) FROM t_yoyaku_main"))})
        ' The replaced row also carries H7832RS, so its old value 'OLD' is overwritten.
        Assert.Equal(3L, CLng(DbScalar("SELECT count(*) FROM t_yoyaku_main WHERE pgmid = 'H7832RS'")))
        Assert.Equal("新団体", DbScalar("SELECT danname1 FROM t_yoyaku_main WHERE seq = 202701150002"))
        Assert.Equal("備考", DbScalar("SELECT bikou FROM t_yoyaku_sub WHERE seq = 202701150003"))
        Assert.Equal(3000, CInt(DbScalar("SELECT kya1_syo_kin FROM t_yoyaku_sub WHERE seq = 202701150042")))
        ' The faulty row is not written.
        Assert.Equal(0L, CLng(DbScalar("SELECT count(*) FROM t_yoyaku_main WHERE seq = 202701150004")))
        Assert.Equal("", Ctl(Of Label)(frm, "lblTouroku_Co").Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub F12_TicksSkipBookedOrNewRows()
        OneBookingExists()
        ' With only the new tick, the booked row keeps its old name, and the three rows are 0002,
        ' 0003 and 0042.
        Dim frm = ReadFile(True, False)
        Press(frm, Keys.F12)
        Assert.Equal("旧団体", DbScalar("SELECT danname1 FROM t_yoyaku_main WHERE seq = 202701150002"))
        Assert.Equal(3L, CLng(DbScalar("SELECT count(*) FROM t_yoyaku_main")))
        ' The tables are reset so that the second run starts from the same single booking.
        OneBookingExists()
        ' With only the update tick, the booking is replaced and no new rows are added, leaving
        ' one row.
        frm = ReadFile(False, True)
        Press(frm, Keys.F12)
        Assert.Equal("新団体", DbScalar("SELECT danname1 FROM t_yoyaku_main WHERE seq = 202701150002"))
        Assert.Equal(1L, CLng(DbScalar("SELECT count(*) FROM t_yoyaku_main")))
        frm.Close()
    End Sub

    <Fact>
    Public Sub F8_WritesFaultyRowsAndReportsWriteFailure()
        Dim frm = ReadFile(True, True)
        ' A unique temp path keeps test runs from reading each other's output.
        Dim strOut = Path.Combine(Path.GetTempPath(), "h7832rs_err_" & Guid.NewGuid().ToString("N") & ".csv")
        FileAnswer = strOut
        Press(frm, Keys.F8)
        Assert.Equal("予約ＣＳＶ取込処理_H7832RS.csv", ProposedFileName)
        ' A title line, the header line and one line for the single faulty row, read back in the
        ' system default encoding.
        Assert.Equal({"予約ＣＳＶ取込処理(H7832RS)",
                      "ライン,店舗,予約番号,利用日,団体名,,エラー内容 (No)=NULL(N)=Numeric(Z)=Zero(B)=Byte(C)=MFCheck,",
                      "4,9,202701150004,20270115,団体一団体二団体三,,  店舗(9) 客１食事ｺｰﾄﾞ(1) 客２食事ｺｰﾄﾞ(2),"},
                     File.ReadAllLines(strOut, Text.Encoding.Default))
        ' A file under /proc cannot be created, so the write fails. The only message is the
        ' failure message, which shows that the earlier successful F8 showed none.
        FileAnswer = "/proc/h7832rs.csv"
        Press(frm, Keys.F8)
        Assert.Equal({"ＣＳＶファイル作成に失敗しました"}, Messages.ToArray())
        frm.Close()
    End Sub

End Class
