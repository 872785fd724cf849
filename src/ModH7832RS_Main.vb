Imports Npgsql

'予約ＣＳＶ取込処理　共通変数
Public Module ModH7832RS_Main

#Region "構造体"
    '項目定義
    Public Structure udt項目Data
        ''' <summary>
        ''' Describes one item definition: a name plus several integer attributes. The shared table
        ''' gudt項目Data holds 92 of these.
        ''' </summary>
        Public strDummy As String
        Public strName As String
        Public intFlag As Integer
        Public intColam As Integer
        Public intCheck As Integer
        Public intNumeric As Integer
        Public intZero As Integer
        Public intByte As Integer
    End Structure

    '帳票ヘッダー項目定義
    Public Structure udt帳票ヘッダー項目Data
        ''' <summary>
        ''' All thirty header names are Strings, because in VB the trailing As String applies to
        ''' every name in each comma list.
        ''' </summary>
        Public mstrHeaderNm1, mstrHeaderNm2, mstrHeaderNm3, mstrHeaderNm4, mstrHeaderNm5 As String
        Public mstrHeaderNm6, mstrHeaderNm7, mstrHeaderNm8, mstrHeaderNm9, mstrHeaderNm10 As String
        Public mstrHeaderNm11, mstrHeaderNm12, mstrHeaderNm13, mstrHeaderNm14, mstrHeaderNm15 As String
        Public mstrHeaderNm16, mstrHeaderNm17, mstrHeaderNm18, mstrHeaderNm19, mstrHeaderNm20 As String
        Public mstrHeaderNm21, mstrHeaderNm22, mstrHeaderNm23, mstrHeaderNm24, mstrHeaderNm25 As String
        Public mstrHeaderNm26, mstrHeaderNm27, mstrHeaderNm28, mstrHeaderNm29, mstrHeaderNm30 As String
    End Structure

    '予約ＣＳＶ１行
    Public Structure udtYoyaku
        ''' <summary>
        ''' One reservation CSV row held as typed fields. Dates, times and codes are kept as
        ''' Integer, and the wider numbers as Long. The last two fields are stored on the row itself
        ''' rather than in a separate list.
        ''' </summary>
        Public gintTENPO As Integer
        Public glngSEQ As Long
        Public gintSUBNO As Integer
        Public gintKUBN As Integer
        Public gintKAKUTEI As Integer
        Public gintR_DATE As Integer
        Public gintRS_TIME As Integer
        Public gintBANGO As Integer
        Public gintKYAKU As Integer
        Public glngRYOKOU As Long
        Public gintKEN As Integer
        Public gstrR_TANTO As String
        Public glngTEHAI As Long
        Public gstrT_TANTO As String
        Public gintANNAI As Integer
        Public glngSER_CODE As Long
        Public gintSERS_DATE As Integer
        Public gintSERE_DATE As Integer
        Public gstrDANNAME1 As String
        Public gstrDANNAME2 As String
        Public gstrDANNAME3 As String
        Public gintTEKI1_CD As Integer
        Public gstrTEKI1_NM As String
        Public gintTYPE_CD As Integer
        Public gintPAT_CD As Integer
        Public gintSYOKU_CD As Integer
        Public gintZEN_HOTEL As Integer
        Public gintTOU_HOTEL As Integer
        Public gstrTEKI2_NM1 As String
        Public gstrTEKI2_NM2 As String
        Public gintKAIKEI_CD As Integer
        Public gintSTATUS As Integer
        Public gintKAIKEI As Integer
        Public gintRS_TIME_s As Integer
        Public gintRE_TIME As Integer
        Public gstrBIKOU As String
        ''' <summary>
        ''' Each of these six lines declares the same five Integer fields for one category: NIN,
        ''' SYO_CD, SYO_NIN, SYO_KIN and MAI_KIN.
        ''' </summary>
        Public gintKYA1_NIN, gintKYA1_SYO_CD, gintKYA1_SYO_NIN, gintKYA1_SYO_KIN, gintKYA1_MAI_KIN As Integer
        Public gintKYA2_NIN, gintKYA2_SYO_CD, gintKYA2_SYO_NIN, gintKYA2_SYO_KIN, gintKYA2_MAI_KIN As Integer
        Public gintKYA3_NIN, gintKYA3_SYO_CD, gintKYA3_SYO_NIN, gintKYA3_SYO_KIN, gintKYA3_MAI_KIN As Integer
        Public gintTEN_NIN, gintTEN_SYO_CD, gintTEN_SYO_NIN, gintTEN_SYO_KIN, gintTEN_MAI_KIN As Integer
        Public gintJYO_NIN, gintJYO_SYO_CD, gintJYO_SYO_NIN, gintJYO_SYO_KIN, gintJYO_MAI_KIN As Integer
        Public gintTA_NIN, gintTA_SYO_CD, gintTA_SYO_NIN, gintTA_SYO_KIN, gintTA_MAI_KIN As Integer
        Public gstrMEMO1 As String
        Public gstrMEMO2 As String
        Public gstrMEMO3 As String
        Public gintBUS_CD As Integer
        Public gintBUS_DAI As Integer
        Public glngTEN_CD As Long
        Public gstrRENRAKU As String
        Public gstrREN_TEL As String
        Public gintTANTO As Integer
        Public gintSYUDAN As Integer
        Public gintHENKOU_D As Integer
        Public gintHENKOU_T As Integer
        Public mintERR As Integer
        Public mstrErr As String
    End Structure
#End Region

#Region "共通クラス"
    ''' <summary>
    ''' These objects are created the first time the module is touched and are then shared by every
    ''' form and routine in the program.
    ''' </summary>
    Public gobjCommDB As New cls共通処理.clsCommDB                 '共通処理クラス
    Public gobjTenpo As New [CLASS].clsTENPO                        '店舗マスタ
    Public gobjTanto As New [CLASS].clsTANTO                        '担当者マスタ
    Public gobjSystm As New [CLASS].clsSYSTEM                       'システムマスタ
    Public gobjSname As New [CLASS].clsSNAME                        '名称マスタ
    Public gobjRyokou As New [CLASS].clsRYOKOU                      '旅行会社マスタ
    Public gobjTehai As New [CLASS].clsTEHAI                        '手配会社マスタ
    Public gobjAnnai As New [CLASS].clsANNAI                        '案内所マスタ
    Public gobjTenjyo As New [CLASS].clsTENJYO                      '添乗員マスタ
    Public gobjRyouri As New [CLASS].clsRYOURI                      '料理マスタ
    Public gobjHotel As New [CLASS].clsHOTEL                        'ホテルマスタ
    Public gobjBus As New [CLASS].clsBUS                            'バス会社マスタ
    Public gobjYoyaku As New [CLASS].clsYOYAKU                      '予約管理クラス
    Public gobjPassWord As New cls共通処理.frmPassWord              'パスワード入力
    ''' <summary>
    ''' The connection is created without a connection string. Npgsql requires one to be set before
    ''' Open is called.
    ''' </summary>
    Public mcnnMate As New NpgsqlConnection                         'DBコネクション
#End Region

#Region "マスターテーブル"
    ''' <summary>
    ''' Each table starts with no columns and no rows until something loads it.
    ''' </summary>
    Public gdtbTenpo As New DataTable
    Public gdtbTanto As New DataTable
    Public gdtbSname As New DataTable
    Public gdtbRyokou As New DataTable
    Public gdtbTehai As New DataTable
    Public gdtbAnnai As New DataTable
    Public gdtbTenjyo As New DataTable
    Public gdtbRyouri As New DataTable
    Public gdtbHotel As New DataTable
    Public gdtbBus As New DataTable
#End Region

#Region "画面定義・読込データ"
    ''' <summary>
    ''' A VB array bound of 91 gives 92 elements, indexed 0 to 91.
    ''' </summary>
    Public gudt項目Data(91) As udt項目Data
    ''' <summary>
    ''' A bound of 1 gives two header sets, indexed 0 and 1.
    ''' </summary>
    Public gudt帳票ヘッダー項目Data(1) As udt帳票ヘッダー項目Data
    ''' <summary>
    ''' The array is declared without a size, so it is Nothing until it is ReDim'd. Indexing it
    ''' before then throws a NullReferenceException.
    ''' </summary>
    Public gudtYoyaku() As udtYoyaku
#End Region

#Region "共通変数"
    ''' <summary>
    ''' The program ID is fixed here and appears in the settings form header next to gstrVER.
    ''' gstrVER stays Nothing unless it is assigned.
    ''' </summary>
    Public gstrPGMID As String = "H7832RS"
    Public gstrVER As String
    Public gstrAPL_PATH As String
    Public gHeaderTitle As String
    Public gstrH7832RSTitle As String
    Public gstr種別 As String
    Public gint1LineFlag As Integer
    Public gint2LineFlag As Integer
    Public gintMax_colam As Integer
    Public gstrCSV_File_Name As String
    ''' <summary>
    ''' These are plain Integers, so they start at 0 and keep their values until reset.
    ''' </summary>
    Public gintCSV_File_Co As Integer
    Public gintOK_Co As Integer
    Public gintNG_Co As Integer
    Public gintWrite_Co As Integer
    Public gintTouroku_Co As Integer
    Public gintPrintType As Integer
    Public gstrPrinterNm As String
    Public gblnInsert As Boolean
    Public gblnUpdate As Boolean
    Public gintSTART_Date As Integer
    Public gintSTART_Time As Integer
#End Region

#Region "初期設定"
    Public gintIni会社 As Integer
    Public gintIni店舗 As Integer
    Public gstrIni名称 As String
    Public gintIni端末 As Integer
    Public gstrIni端末名称 As String
    Public glngIni担当者 As Long
    Public gintIni複数起動 As Integer
    Public gstrIniオラクル As String
    ''' <summary>
    ''' The settings form reads and writes the read path and its Last flag (1 when ticked). The
    ''' separate PATHLast string is not touched by that form.
    ''' </summary>
    Public gstrIniCSV_READ_PATH As String
    Public gstrIniCSV_READ_PATHLast As String
    Public gintIniCSV_READ_Last As Integer
    ''' <summary>
    ''' The write path and its Last flag follow the same 1/0 convention as the read settings and are
    ''' edited in the settings form.
    ''' </summary>
    Public gstrIniCSV_WRITE_PATH As String
    Public gstrIniCSV_WRITE_PATHLast As String
    Public gintIniCSV_WRITE_Last As Integer
    Public gstrIniEXCEL_PATH As String
    ''' <summary>
    ''' The PDF path is the only output folder edited in the settings form. The Excel and log paths
    ''' are not shown or saved there.
    ''' </summary>
    Public gstrIniPDF_PATH As String
    Public gstrIniLOG_PATH As String
    Public gstrIniLOG As String
    Public gintIni端末Level As Integer
    Public gintIni担当Level As Integer
    Public gintIniメンテMode As Integer
    Public gblnIni実行chk As Boolean
    Public gintIniSuperPassWord As Integer
    Public gintIniPrintNo As Integer
    Public gintIni検索 As Integer
    Public gintIni処理店舗 As Integer
    ''' <summary>
    ''' The printer name is edited and trimmed by the settings form, then also written to the XML
    ''' settings.
    ''' </summary>
    Public gstrIniプリンター As String
    Public gintIni週開始曜日 As Integer
    Public gintIni下代表示 As Integer
    Public gintIniTotalPage As Integer
#End Region

#Region "ファンクションキー色"
    ''' <summary>
    ''' These are shared background and text colours for function-key states: free, new, change,
    ''' delete and print. The settings form sets its own F1 and F12 colours instead of using them.
    ''' </summary>
    Public gcolBフリー As Color = Color.LightYellow
    Public gcolFフリー As Color = Color.Black
    Public gcolB新規 As Color = Color.LightSkyBlue
    Public gcolF新規 As Color = Color.Black
    Public gcolB変更 As Color = Color.LightGreen
    Public gcolF変更 As Color = Color.Black
    Public gcolB削除 As Color = Color.LightSalmon
    Public gcolF削除 As Color = Color.Black
    Public gcolB印字 As Color = Color.Plum
    Public gcolF印字 As Color = Color.Black
#End Region

End Module
