'予約ＣＳＶ取込処理　設定（フォルダ・プリンター）
Public Class FrmH7832RS_設定
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets up the header panel with the title, program ID and version, then enables only the F1
    ''' (close) and F12 (register) function keys before copying the current in-memory settings into
    ''' the controls. Each checkbox is ticked only when its stored flag equals exactly 1, so a 0 or
    ''' any other value shows unticked.
    ''' </summary>
    Private Sub FrmH7832RS_設定_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'ヘッドパネル
        CntHP.mcntHP_Init()
        CntHP.mcntHP_NAME(0) = "設定"
        CntHP.mcntHP_NAME(1) = gstrPGMID
        CntHP.mcntHP_NAME(2) = gstrVER
        CntHP.mcntHP_Disp()

        'ファンクションキー
        CntFP.mcntFP_Init()
        CntFP.mcntFPintF_FUNC(1) = True         'F1 終了
        CntFP.mcntFPstrL_NAME(1) = "F1"
        CntFP.mcntFPstrB_NAME(1) = "終了"
        CntFP.mcntFPcolBColor(1) = Color.LightCoral
        CntFP.mcntFPcolFColor(1) = Color.Black
        CntFP.mcntFPintF_FUNC(12) = True        'F12 登録
        CntFP.mcntFPstrL_NAME(12) = "F12"
        CntFP.mcntFPstrB_NAME(12) = "登録"
        CntFP.mcntFPcolBColor(12) = Color.WhiteSmoke
        CntFP.mcntFPcolFColor(12) = Color.DarkGreen
        CntFP.cntsubFP_Disp(1)

        txtCSV_READ_PATH.Text = gstrIniCSV_READ_PATH
        chkCSV_READ_Last.Checked = (gintIniCSV_READ_Last = 1)
        txtCSV_WRITE_PATH.Text = gstrIniCSV_WRITE_PATH
        chkCSV_WRITE_Last.Checked = (gintIniCSV_WRITE_Last = 1)
        txtPDF_PATH.Text = gstrIniPDF_PATH
        txtプリンター.Text = gstrIniプリンター

    End Sub

    ''' <summary>
    ''' Receives the key number (1 to 12) raised by the function-key panel. F1 closes without
    ''' saving, so edits are discarded. F12 saves first and then closes. Any other number is ignored
    ''' here.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        Select Case e
            Case 1                              ' F1:終了
                Me.Close()
            Case 12                             ' F12:登録
                sub登録処理()
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Converts a physical F-key to its panel number, e.g. Keys.F12 - Keys.F1 + 1 = 12, and lets
    ''' the panel check and raise the key.
    ''' </summary>
    Private Sub FrmH7832RS_設定_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F12 Then
            CntFP.cntFkey_Down_Chk(CInt(e.KeyCode - Keys.F1 + 1))
        End If
    End Sub

    '画面の内容を共通変数と初期設定（終了時にファイルへ保存）に入れる
    Private Sub sub登録処理()
        ' Every text value is trimmed before it is stored, so "  C:\csv  " is kept as "C:\csv".
        gstrIniCSV_READ_PATH = txtCSV_READ_PATH.Text.Trim
        ' The checkbox is stored as 1 or 0, the same convention the Load handler reads back.
        gintIniCSV_READ_Last = If(chkCSV_READ_Last.Checked, 1, 0)
        gstrIniCSV_WRITE_PATH = txtCSV_WRITE_PATH.Text.Trim
        gintIniCSV_WRITE_Last = If(chkCSV_WRITE_Last.Checked, 1, 0)
        gstrIniPDF_PATH = txtPDF_PATH.Text.Trim
        gstrIniプリンター = txtプリンター.Text.Trim

        ' The same values are pushed into the shared XML settings object, with the flags turned
        ' into the strings "1" or "0".
        With gobjCommDB.Xml初期設定
            .XmlCSV_READ_PATH = gstrIniCSV_READ_PATH
            .XmlCSV_READ_Last = CStr(gintIniCSV_READ_Last)
            .XmlCSV_WRITE_PATH = gstrIniCSV_WRITE_PATH
            .XmlCSV_WRITE_Last = CStr(gintIniCSV_WRITE_Last)
            .XmlPDF_PATH = gstrIniPDF_PATH
            .Xmlプリンター = gstrIniプリンター
        End With
    End Sub

End Class
