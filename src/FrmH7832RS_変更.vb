Imports System.Xml.Serialization
Imports System.Text

'予約ＣＳＶ取込処理　項目定義の確認・変更
Partial Public Class FrmH7832RS_変更
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds designer-created components. Dispose releases it only when disposing is True and it
    ''' was actually created.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The lblMnn, ChkTnn, TxtCnn and ChkMnn fields form one row per definition line number nn.
    ''' Load and sub登録処理 find them by building the name, for example "lblM" &amp; Format(nn, "00"),
    ''' and looking it up in Me.Controls. Renaming one, or moving it off the form into a container,
    ''' makes that lookup return Nothing, and the loop then stops with a NullReferenceException.
    ''' </summary>
    Friend WithEvents lblH1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblM02 As System.Windows.Forms.Label
    Friend WithEvents lblM01 As System.Windows.Forms.Label
    Friend WithEvents lblM04 As System.Windows.Forms.Label
    Friend WithEvents lblM03 As System.Windows.Forms.Label
    Friend WithEvents lblM08 As System.Windows.Forms.Label
    Friend WithEvents lblM07 As System.Windows.Forms.Label
    Friend WithEvents lblM06 As System.Windows.Forms.Label
    Friend WithEvents lblM05 As System.Windows.Forms.Label
    Friend WithEvents lblM16 As System.Windows.Forms.Label
    Friend WithEvents lblM15 As System.Windows.Forms.Label
    Friend WithEvents lblM14 As System.Windows.Forms.Label
    Friend WithEvents lblM13 As System.Windows.Forms.Label
    Friend WithEvents lblM12 As System.Windows.Forms.Label
    Friend WithEvents lblM11 As System.Windows.Forms.Label
    Friend WithEvents lblM10 As System.Windows.Forms.Label
    Friend WithEvents lblM09 As System.Windows.Forms.Label
    Friend WithEvents lblM20 As System.Windows.Forms.Label
    Friend WithEvents lblM19 As System.Windows.Forms.Label
    Friend WithEvents lblM18 As System.Windows.Forms.Label
    Friend WithEvents lblM17 As System.Windows.Forms.Label
    ''' <summary>
    ''' ChkTnn shows element 2 of its row's definition and is written back as "0001" or "0000".
    ''' ChkMnn shows element 4 and is written back as "00001" or "00000". The same checked state is
    ''' therefore stored with a different width in each column.
    ''' </summary>
    Friend WithEvents ChkT01 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM01 As System.Windows.Forms.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents ChkM21 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT21 As System.Windows.Forms.CheckBox
    Friend WithEvents lblM21 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents ChkM61 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT61 As System.Windows.Forms.CheckBox
    Friend WithEvents lblM61 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents ChkM41 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT41 As System.Windows.Forms.CheckBox
    Friend WithEvents lblM41 As System.Windows.Forms.Label
    Friend WithEvents lblM40 As System.Windows.Forms.Label
    Friend WithEvents lblM39 As System.Windows.Forms.Label
    Friend WithEvents lblM38 As System.Windows.Forms.Label
    Friend WithEvents lblM37 As System.Windows.Forms.Label
    Friend WithEvents lblM36 As System.Windows.Forms.Label
    Friend WithEvents lblM35 As System.Windows.Forms.Label
    Friend WithEvents lblM34 As System.Windows.Forms.Label
    Friend WithEvents lblM33 As System.Windows.Forms.Label
    Friend WithEvents lblM32 As System.Windows.Forms.Label
    Friend WithEvents lblM31 As System.Windows.Forms.Label
    Friend WithEvents lblM30 As System.Windows.Forms.Label
    Friend WithEvents lblM29 As System.Windows.Forms.Label
    Friend WithEvents lblM28 As System.Windows.Forms.Label
    Friend WithEvents lblM27 As System.Windows.Forms.Label
    Friend WithEvents lblM26 As System.Windows.Forms.Label
    Friend WithEvents lblM25 As System.Windows.Forms.Label
    Friend WithEvents lblM24 As System.Windows.Forms.Label
    Friend WithEvents lblM23 As System.Windows.Forms.Label
    Friend WithEvents lblM22 As System.Windows.Forms.Label
    Friend WithEvents lblM60 As System.Windows.Forms.Label
    Friend WithEvents lblM59 As System.Windows.Forms.Label
    Friend WithEvents lblM58 As System.Windows.Forms.Label
    Friend WithEvents lblM57 As System.Windows.Forms.Label
    Friend WithEvents lblM56 As System.Windows.Forms.Label
    Friend WithEvents lblM55 As System.Windows.Forms.Label
    Friend WithEvents lblM54 As System.Windows.Forms.Label
    Friend WithEvents lblM53 As System.Windows.Forms.Label
    Friend WithEvents lblM52 As System.Windows.Forms.Label
    Friend WithEvents lblM51 As System.Windows.Forms.Label
    Friend WithEvents lblM50 As System.Windows.Forms.Label
    Friend WithEvents lblM49 As System.Windows.Forms.Label
    Friend WithEvents lblM48 As System.Windows.Forms.Label
    Friend WithEvents lblM47 As System.Windows.Forms.Label
    Friend WithEvents lblM46 As System.Windows.Forms.Label
    Friend WithEvents lblM45 As System.Windows.Forms.Label
    Friend WithEvents lblM44 As System.Windows.Forms.Label
    Friend WithEvents lblM43 As System.Windows.Forms.Label
    Friend WithEvents lblM42 As System.Windows.Forms.Label
    Friend WithEvents lblM80 As System.Windows.Forms.Label
    Friend WithEvents lblM79 As System.Windows.Forms.Label
    Friend WithEvents lblM78 As System.Windows.Forms.Label
    Friend WithEvents lblM77 As System.Windows.Forms.Label
    Friend WithEvents lblM76 As System.Windows.Forms.Label
    Friend WithEvents lblM75 As System.Windows.Forms.Label
    Friend WithEvents lblM74 As System.Windows.Forms.Label
    Friend WithEvents lblM73 As System.Windows.Forms.Label
    Friend WithEvents lblM72 As System.Windows.Forms.Label
    Friend WithEvents lblM71 As System.Windows.Forms.Label
    Friend WithEvents lblM70 As System.Windows.Forms.Label
    Friend WithEvents lblM69 As System.Windows.Forms.Label
    Friend WithEvents lblM68 As System.Windows.Forms.Label
    Friend WithEvents lblM67 As System.Windows.Forms.Label
    Friend WithEvents lblM66 As System.Windows.Forms.Label
    Friend WithEvents lblM65 As System.Windows.Forms.Label
    Friend WithEvents lblM64 As System.Windows.Forms.Label
    Friend WithEvents lblM63 As System.Windows.Forms.Label
    Friend WithEvents lblM62 As System.Windows.Forms.Label
    Friend WithEvents ChkM02 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT02 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM04 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT04 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM03 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT03 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM08 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT08 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM07 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT07 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM06 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT06 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM05 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT05 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM16 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT16 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM15 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT15 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM14 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT14 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM13 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT13 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM12 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT12 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM11 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT11 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM10 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT10 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM09 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT09 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM20 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT20 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM19 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT19 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM18 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT18 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM17 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT17 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM40 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT40 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM39 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT39 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM38 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT38 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM37 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT37 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM36 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT36 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM35 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT35 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM34 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT34 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM33 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT33 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM32 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT32 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM31 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT31 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM30 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT30 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM29 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT29 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM28 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT28 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM27 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT27 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM26 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT26 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM25 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT25 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM24 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT24 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM23 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT23 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM22 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT22 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM60 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT60 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM59 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT59 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM58 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT58 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM57 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT57 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM56 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT56 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM55 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT55 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM54 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT54 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM53 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT53 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM52 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT52 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM51 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT51 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM50 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT50 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM49 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT49 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM48 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT48 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM47 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT47 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM46 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT46 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM45 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT45 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM44 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT44 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM43 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT43 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM42 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT42 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM80 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT80 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM79 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT79 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM78 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT78 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM77 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT77 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM76 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT76 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM75 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT75 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM74 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT74 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM73 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT73 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM72 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT72 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM71 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT71 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM70 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT70 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM69 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT69 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM68 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT68 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM67 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT67 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM66 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT66 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM65 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT65 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM64 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT64 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM63 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT63 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkM62 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT62 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Mirrors element 2 of Xmlヘダー. On load it is checked only when that element's integer value is
    ''' 1; saving writes "0001" or "0000".
    ''' </summary>
    Friend WithEvents ChkHeder As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Mirrors element 2 of Xml種別 and is read and written the same way as ChkHeder.
    ''' </summary>
    Friend WithEvents ChkSyobetu As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Shows element 1 of Xml名称, trimmed on load. Saving writes the text back into the same
    ''' position without trimming.
    ''' </summary>
    Friend WithEvents txtName As NnsTextBox.NnsTextBox
    ''' <summary>
    ''' Shows element 1 of Xml種別; ChkSyobetu holds element 2 of the same string.
    ''' </summary>
    Friend WithEvents txtSyubetu_Nm As NnsTextBox.NnsTextBox
    ''' <summary>
    ''' TxtCnn holds element 3 of row nn as a plain number. Load turns "005" into "5" through CInt,
    ''' and saving pads it back to three digits with Format "000".
    ''' </summary>
    Friend WithEvents TxtC21 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC22 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC24 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC23 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC28 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC27 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC26 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC25 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC30 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC29 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC40 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC39 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC38 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC37 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC36 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC35 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC34 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC33 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC32 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC31 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC60 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC59 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC58 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC57 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC56 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC55 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC54 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC53 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC52 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC51 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC50 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC49 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC48 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC47 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC46 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC45 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC44 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC43 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC42 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC41 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC20 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC19 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC18 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC17 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC16 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC15 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC14 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC13 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC12 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC11 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC10 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC09 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC08 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC07 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC06 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC05 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC04 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC03 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC02 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC01 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC80 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC79 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC78 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC77 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC76 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC75 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC74 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC73 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC72 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC71 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC70 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC69 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC68 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC67 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC66 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC65 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC64 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC63 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC62 As NnsTextBox.NnsTextBox
    Friend WithEvents TxtC61 As NnsTextBox.NnsTextBox
    ''' <summary>
    ''' Function-key panel. Its cntFkey_Down event drives closing and saving, and the form's KeyDown
    ''' handler passes F1 to F12 on to it.
    ''' </summary>
    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    ''' <summary>
    ''' Header panel that shows the screen title, program ID and version set in Load.
    ''' </summary>
    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel

    ''' <summary>
    ''' Must be set by the caller before the form loads. It decides where the definition comes from,
    ''' whether F12 is set up and whether the inputs are disabled.
    ''' </summary>
    Public gblnRead_only As Boolean         'True : 定義確認（変更不可）
    ''' <summary>
    ''' Reset to False on every Load and set to True only after the XML file has been written. After
    ''' the form closes, the caller can read it to learn whether a save completed.
    ''' </summary>
    Public gblnSetFlag As Boolean           'True : 登録した
    ''' <summary>
    ''' The definition being shown and edited; each of its fields is one comma-separated string. In
    ''' change mode the caller's value is used as it is, while check mode replaces it from the file
    ''' in Load. It is a structure, which is why sub登録処理 boxes it before setting fields through
    ''' reflection.
    ''' </summary>
    Public mXml画面定義 As New mFrmH7832RS.XmlData

    '定義の行番号（２～７９）順の項目
    Private ReadOnly mstr項目() As String = Split(
        "Xml店舗,Xml予約番号,Xml履歴番号,Xml予約区分,Xml確定区分,Xml利用日,Xml利用時間,Xml番号,Xml客数,Xml旅行会社," &
        "Xml都道府県,Xml旅行担当者,Xml手配会社,Xml手配担当,Xml案内所,Xmlシコード,Xmlシ開始,Xmlシ終了,Xml団体1,Xml団体2," &
        "Xml団体3,Xml摘要1,Xml摘要1名,Xmlタイプ,Xmlパターン,Xml場所,Xml前泊,Xml当泊,Xml摘要2,Xml摘要2名," &
        "Xml会計コード,Xmlステータス,Xml会計確定,Xml利用開始,Xml利用終了,Xml備考,Xml客1人数,Xml客1コード,Xml客1食人数,Xml客1食事," &
        "Xml客1内容,Xml客2人数,Xml客2コード,Xml客2食人数,Xml客2食事,Xml客2内容,Xml客3人数,Xml客3コード,Xml客3食人数,Xml客3食事," &
        "Xml客3内容,Xml添乗人数,Xml添乗コード,Xml添乗食人数,Xml添乗食事,Xml添乗内容,Xml乗務人数,Xml乗務コード,Xml乗務食人数,Xml乗務食事," &
        "Xml乗務内容,Xml他人数,Xml他コード,Xml他食人数,Xml他食事,Xml他内容,Xmlテメモ1,Xmlテメモ2,Xmlテメモ3,Xmlバス会社," &
        "Xmlバス台数,Xml添乗,Xml依頼者名,Xml依頼者電話,Xml受付者,Xml手段,Xml変更日付,Xml変更時間", ",")

    ''' <summary>
    ''' InitializeComponent creates every control declared above, and Load relies on all of them
    ''' existing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when the designer added no components, so it is checked first; the
        ' base Dispose runs in every case.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub FrmH7832RS_変更_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim intI As Integer

        '定義確認の場合は、画面が読込むファイルから表示する
        If gblnRead_only = True Then
            ' Reads the same file that Fnc画面定義_File picks for saving, using Shift_JIS to match the
            ' writer in sub登録処理. A missing or malformed file throws out of Load.
            Using objstream As New System.IO.StreamReader(Fnc画面定義_File(), Encoding.GetEncoding("Shift_JIS"))
                ' Deserialize returns Object, and the assignment converts it back to the
                ' structure. This replaces whatever the caller had put in mXml画面定義.
                mXml画面定義 = New XmlSerializer(GetType(mFrmH7832RS.XmlData)).Deserialize(objstream)
            End Using
        End If
        ' Cleared here so that a value left over from an earlier use of this instance is not read
        ' as a new save.
        gblnSetFlag = False

        'ヘッドパネル
        CntHP.mcntHP_Init()
        CntHP.mcntHP_NAME(0) = If(gblnRead_only, "項目定義確認", "項目定義変更")
        ' Program ID and version come from shared globals. mcntHP_Disp is called only after all
        ' three names have been set.
        CntHP.mcntHP_NAME(1) = gstrPGMID
        CntHP.mcntHP_NAME(2) = gstrVER
        CntHP.mcntHP_Disp()

        'ファンクションキー
        CntFP.mcntFP_Init()
        ' F1 is set up in both modes. The arrays are filled between mcntFP_Init and cntsubFP_Disp
        ' so that the display uses them.
        CntFP.mcntFPintF_FUNC(1) = True         'F1 終了
        CntFP.mcntFPstrL_NAME(1) = "F1"
        CntFP.mcntFPstrB_NAME(1) = "終了"
        CntFP.mcntFPcolBColor(1) = Color.LightCoral
        CntFP.mcntFPcolFColor(1) = Color.Black
        ' F12 is set up only in change mode; in check mode, slot 12 stays as mcntFP_Init left it.
        If gblnRead_only = False Then
            CntFP.mcntFPintF_FUNC(12) = True    'F12 登録
            CntFP.mcntFPstrL_NAME(12) = "F12"
            CntFP.mcntFPstrB_NAME(12) = "登録"
            CntFP.mcntFPcolBColor(12) = Color.WhiteSmoke
            CntFP.mcntFPcolFColor(12) = Color.DarkGreen
        End If
        CntFP.cntsubFP_Disp(1)

        '名称・種別・ヘッダー
        txtName.Text = Split(mXml画面定義.Xml名称, ",")(1).Trim
        ' Example: Xml種別 "a,団体 ,0001" gives the name "団体". Because CInt("0001") is 1, ChkSyobetu
        ' is checked; "0000" or any other number leaves it unchecked.
        txtSyubetu_Nm.Text = Split(mXml画面定義.Xml種別, ",")(1).Trim
        ChkSyobetu.Checked = CInt(Split(mXml画面定義.Xml種別, ",")(2)) = 1
        ' Xmlヘダー needs at least three parts. Only element 2 is shown here, and the other elements
        ' pass through unchanged on save.
        ChkHeder.Checked = CInt(Split(mXml画面定義.Xmlヘダー, ",")(2)) = 1

        '各項目
        For intI = 2 To 79
            ' Row intI's string comes from the XmlData field named by mstr項目(intI - 2). Row 2
            ' therefore reads Xml店舗 and row 79 reads Xml変更時間.
            Dim strData() As String = Split(Fnc項目(intI), ",")
            ' Example: "x,店舗 ,0001,005,00000" sets lblM02 to "店舗", checks ChkT02, puts "5" in
            ' TxtC02 and leaves ChkM02 unchecked.
            Me.Controls("lblM" & Format(intI, "00")).Text = strData(1).Trim
            CType(Me.Controls("ChkT" & Format(intI, "00")), CheckBox).Checked = CInt(strData(2)) = 1
            ' CInt throws if element 3 is not numeric. The leading zeros dropped here are restored
            ' on save.
            Me.Controls("TxtC" & Format(intI, "00")).Text = CStr(CInt(strData(3)))
            CType(Me.Controls("ChkM" & Format(intI, "00")), CheckBox).Checked = CInt(strData(4)) = 1
        Next

        '定義確認の場合は変更不可
        If gblnRead_only = True Then
            ' Only direct children of the form are visited. Of those, only controls that are or
            ' derive from CheckBox or TextBox are disabled; labels are left as they are.
            For Each objControl As Control In Me.Controls
                If TypeOf objControl Is CheckBox OrElse TypeOf objControl Is TextBox Then
                    objControl.Enabled = False
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' e is the function-key number raised by the panel. After F12, Close runs only if sub登録処理
    ''' returns normally; an exception from it skips Close and leaves gblnSetFlag False.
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

    Private Sub FrmH7832RS_変更_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Keys.F1 to Keys.F12 are consecutive values, so subtracting Keys.F1 and adding 1 gives 1
        ' to 12. For example, F5 gives 5, which is passed to the panel's cntFkey_Down_Chk.
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F12 Then
            CntFP.cntFkey_Down_Chk(CInt(e.KeyCode - Keys.F1 + 1))
        End If
    End Sub

    '画面の内容を各定義（カンマ区切り）に戻し、ＸＭＬファイルに保存する
    Private Sub sub登録処理()

        Dim intI As Integer
        Dim strData() As String

        ' Each header string is split, only the edited positions are replaced, and the parts are
        ' joined back. Elements this screen does not show, such as element 0, survive a save
        ' unchanged.
        strData = Split(mXml画面定義.Xml名称, ",")
        strData(1) = txtName.Text
        mXml画面定義.Xml名称 = Join(strData, ",")
        strData = Split(mXml画面定義.Xml種別, ",")
        strData(1) = txtSyubetu_Nm.Text
        ' Flags for 種別 and ヘダー are written as four digits, "0001" or "0000".
        strData(2) = Format(If(ChkSyobetu.Checked, 1, 0), "0000")
        mXml画面定義.Xml種別 = Join(strData, ",")
        strData = Split(mXml画面定義.Xmlヘダー, ",")
        strData(2) = Format(If(ChkHeder.Checked, 1, 0), "0000")
        mXml画面定義.Xmlヘダー = Join(strData, ",")

        ' Rows are processed in the same 2 to 79 order, with the same name mapping, as in Load.
        ' Each control's value therefore goes back into the field it was read from.
        For intI = 2 To 79
            strData = Split(Fnc項目(intI), ",")
            strData(2) = Format(If(CType(Me.Controls("ChkT" & Format(intI, "00")), CheckBox).Checked, 1, 0), "0000")
            ' Val takes the leading number and gives 0 for empty or non-numeric text, so "12a" is
            ' saved as "012" and "" as "000". CInt rounds halves to even, so "4.5" becomes 4.
            ' Format does not truncate, so a value with four or more digits keeps all of them.
            strData(3) = Format(CInt(Val(Me.Controls("TxtC" & Format(intI, "00")).Text)), "000")
            ' ChkM flags use five digits, "00001" or "00000", unlike the four-digit ChkT flags on
            ' the line above.
            strData(4) = Format(If(CType(Me.Controls("ChkM" & Format(intI, "00")), CheckBox).Checked, 1, 0), "00000")
            Dim objXml As ValueType = mXml画面定義     'Object では渡すときに複製される
            ' The field is looked up by the name in mstr項目. GetField returns Nothing for a name
            ' XmlData lacks, which ends the save with a NullReferenceException before the file is
            ' written.
            GetType(mFrmH7832RS.XmlData).GetField(mstr項目(intI - 2)).SetValue(objXml, Join(strData, ","))
            ' The boxed copy now holds the new value, so it is unboxed back into mXml画面定義. Without
            ' this step the change would exist only in the box.
            mXml画面定義 = CType(objXml, mFrmH7832RS.XmlData)
        Next

        ' Overwrites, with append False, the same file that Load reads in check mode, using
        ' Shift_JIS. mXml画面定義 has already been updated in memory, even if this write fails.
        Using objstreamwrite As New System.IO.StreamWriter(Fnc画面定義_File(), False, Encoding.GetEncoding("Shift_JIS"))
            Dim serializer As New XmlSerializer(GetType(mFrmH7832RS.XmlData))
            serializer.Serialize(objstreamwrite, mXml画面定義)
        End Using
        ' Reached only after the serializer has run and the writer has been closed without an
        ' exception.
        gblnSetFlag = True

    End Sub

    '行番号の定義（カンマ区切り）
    Private Function Fnc項目(ByVal intI As Integer) As String
        ' Reads the field on a boxed copy, which is enough because nothing is changed. intI must
        ' be from 2 to 79, or mstr項目 throws IndexOutOfRangeException.
        Return CStr(GetType(mFrmH7832RS.XmlData).GetField(mstr項目(intI - 2)).GetValue(mXml画面定義))
    End Function

    '画面が読込む定義ファイル（mFrmH7832RS.subXml_画面定義_Read と同じ場所）
    Private Function Fnc画面定義_File() As String
        ' When gintSYS_TYPE is 1, an existing file in the CSV read folder takes priority. In every
        ' other case, including when that file is missing, the INI folder under the application
        ' path is used, and a save then writes there as well.
        If gobjCommDB.gintSYS_TYPE = 1 AndAlso System.IO.File.Exists(gstrIniCSV_READ_PATH & "\H7832RS_予約CSV取込.Xml") Then
            Return gstrIniCSV_READ_PATH & "\H7832RS_予約CSV取込.Xml"
        End If
        Return gstrAPL_PATH & "\INI\H7832RS_予約CSV取込.xml"
    End Function

End Class
