Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class mFrmH7832RS
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' CntFP sits along the bottom of the form and CntHP along the top; both have TabStop off, so
    ''' keyboard focus skips them.
    ''' </summary>
    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Friend WithEvents lblMemo1 As System.Windows.Forms.Label
    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Friend WithEvents lbl処理区分 As System.Windows.Forms.Label
    ''' <summary>
    ''' Set to ReadOnly in InitializeComponent, so the user cannot type a path here and only code
    ''' can change its text.
    ''' </summary>
    Friend WithEvents txtCSV_File As System.Windows.Forms.TextBox
    Friend WithEvents lblTiTle As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkUPDATE As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' These are independent check boxes, so both, either or neither can be ticked.
    ''' </summary>
    Friend WithEvents chkNEW As System.Windows.Forms.CheckBox
    Friend WithEvents lbl種別 As System.Windows.Forms.Label
    Friend WithEvents lblヘッド As System.Windows.Forms.Label
    ''' <summary>
    ''' The five count labels start at "0 " and are right aligned; by position, lblRead_Co pairs
    ''' with Label2, lblOK_Co with Label3, lblNG_Co with Label4, lblSyori_Co with Label6, and
    ''' lblTouroku_Co with Label7.
    ''' </summary>
    Friend WithEvents lblRead_Co As System.Windows.Forms.Label
    Friend WithEvents lblOK_Co As System.Windows.Forms.Label
    Friend WithEvents lblNG_Co As System.Windows.Forms.Label
    Friend WithEvents lblSyori_Co As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTouroku_Co As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Created hidden (Visible is False) in InitializeComponent.
    ''' </summary>
    Friend WithEvents dgvtest As System.Windows.Forms.DataGridView

    Private mblnDBOpen As Boolean       'DB接続状態変数。
    ''' <summary>
    ''' Declared with upper bound 24, so it holds 25 entries, indices 0 to 24.
    ''' </summary>
    Private Fkey(24) As Boolean             'Fキーの状態を返す。
    Private mblnChk_Cancel As Boolean   '※2006/03/20
    Private mblnERR_On As Boolean
    Private mblnFButton_On As Boolean       'F10ボタン押下処理中フラグ ※2006/04/05
    Private mconCONTROL As New Control
    ''' <summary>
    ''' This is a separate Label from lbl処理区分, and InitializeComponent never adds it to the form's
    ''' Controls.
    ''' </summary>
    Private mlbl処理区分 As New Label
    Private mintBumon As Integer

#Region "XML定義"
    Public mXml画面定義 As New XmlData
    Public mstr画面定義_File As String = "\INI\H7832RS_予約CSV取込.xml"
    Public mstrXml画面定義_File As String
    ''' <summary>
    ''' Runs as a field initializer while the form is constructed; on .NET Core and later,
    ''' GetEncoding("Shift_JIS") throws unless a code-pages encoding provider has been registered
    ''' first.
    ''' </summary>
    Public Shift_JIS As Encoding = Encoding.GetEncoding("Shift_JIS")
    ''' <summary>
    ''' Created once per form. The XmlSerializer(Type) constructor generates serialization code, so
    ''' reuse this instance rather than building one per read or write.
    ''' </summary>
    Public serializer As XmlSerializer = New XmlSerializer(GetType(XmlData))
#End Region

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        ' Field initializers such as serializer and Shift_JIS run right after MyBase.New, before
        ' InitializeComponent builds the controls.
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on its UI thread. Without this attribute,
    ''' dialogs and the clipboard can fail.
    ''' </summary>
    <STAThread()>
    Public Shared Sub Main()
        ' Application.Run returns only after this form closes, which ends the program.
        Application.Run(New H7832RS.mFrmH7832RS())
    End Sub

#End Region

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' InitializeComponent never assigns components, so it can still be Nothing here, and this
        ' check prevents a NullReferenceException.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whether disposing is True or False, and lets the base Form dispose the child
        ' controls it holds.
        MyBase.Dispose(disposing)
    End Sub

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CntFP = New cntFkeyPanel.cntFkeyPanel()
        Me.lblMemo1 = New System.Windows.Forms.Label()
        Me.CntHP = New cntHaedPanel.cntHeadPanel()
        Me.lbl処理区分 = New System.Windows.Forms.Label()
        Me.txtCSV_File = New System.Windows.Forms.TextBox()
        Me.lblTiTle = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkUPDATE = New System.Windows.Forms.CheckBox()
        Me.chkNEW = New System.Windows.Forms.CheckBox()
        Me.lbl種別 = New System.Windows.Forms.Label()
        Me.lblヘッド = New System.Windows.Forms.Label()
        Me.lblRead_Co = New System.Windows.Forms.Label()
        Me.lblOK_Co = New System.Windows.Forms.Label()
        Me.lblNG_Co = New System.Windows.Forms.Label()
        Me.lblSyori_Co = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTouroku_Co = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dgvtest = New System.Windows.Forms.DataGridView()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvtest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CntFP
        '
        Me.CntFP.Location = New System.Drawing.Point(0, 616)
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(1012, 100)
        Me.CntFP.TabIndex = 0
        Me.CntFP.TabStop = False
        '
        'lblMemo1
        '
        Me.lblMemo1.BackColor = System.Drawing.Color.Transparent
        Me.lblMemo1.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMemo1.ForeColor = System.Drawing.Color.Blue
        Me.lblMemo1.Location = New System.Drawing.Point(8, 592)
        Me.lblMemo1.Name = "lblMemo1"
        Me.lblMemo1.Size = New System.Drawing.Size(996, 24)
        Me.lblMemo1.TabIndex = 0
        Me.lblMemo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CntHP
        '
        Me.CntHP.Location = New System.Drawing.Point(0, -4)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(1012, 96)
        Me.CntHP.TabIndex = 0
        Me.CntHP.TabStop = False
        '
        'lbl処理区分
        '
        Me.lbl処理区分.BackColor = System.Drawing.Color.LightGreen
        Me.lbl処理区分.Font = New System.Drawing.Font("ＭＳ ゴシック", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl処理区分.Location = New System.Drawing.Point(4, 60)
        Me.lbl処理区分.Name = "lbl処理区分"
        Me.lbl処理区分.Size = New System.Drawing.Size(256, 32)
        Me.lbl処理区分.TabIndex = 0
        '
        'txtCSV_File
        '
        Me.txtCSV_File.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCSV_File.Location = New System.Drawing.Point(52, 176)
        Me.txtCSV_File.Name = "txtCSV_File"
        Me.txtCSV_File.ReadOnly = True
        Me.txtCSV_File.Size = New System.Drawing.Size(896, 26)
        Me.txtCSV_File.TabIndex = 1
        '
        'lblTiTle
        '
        Me.lblTiTle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTiTle.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTiTle.ForeColor = System.Drawing.Color.Blue
        Me.lblTiTle.Location = New System.Drawing.Point(176, 148)
        Me.lblTiTle.Name = "lblTiTle"
        Me.lblTiTle.Size = New System.Drawing.Size(480, 28)
        Me.lblTiTle.TabIndex = 2
        Me.lblTiTle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(120, 220)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 28)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "データ件数 : "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(408, 220)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(124, 28)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "正常件数 : "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(408, 248)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(124, 28)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "エラー件数 : "
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkUPDATE)
        Me.GroupBox1.Controls.Add(Me.chkNEW)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(116, 420)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(756, 68)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "更新条件"
        '
        'chkUPDATE
        '
        Me.chkUPDATE.AutoSize = True
        Me.chkUPDATE.Location = New System.Drawing.Point(448, 24)
        Me.chkUPDATE.Name = "chkUPDATE"
        Me.chkUPDATE.Size = New System.Drawing.Size(272, 23)
        Me.chkUPDATE.TabIndex = 1
        Me.chkUPDATE.Text = " 変更の予約番号を対象とします"
        Me.chkUPDATE.UseVisualStyleBackColor = True
        '
        'chkNEW
        '
        Me.chkNEW.AutoSize = True
        Me.chkNEW.Location = New System.Drawing.Point(132, 24)
        Me.chkNEW.Name = "chkNEW"
        Me.chkNEW.Size = New System.Drawing.Size(272, 23)
        Me.chkNEW.TabIndex = 0
        Me.chkNEW.Text = " 新規の予約番号を対象とします"
        Me.chkNEW.UseVisualStyleBackColor = True
        '
        'lbl種別
        '
        Me.lbl種別.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl種別.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl種別.ForeColor = System.Drawing.Color.Green
        Me.lbl種別.Location = New System.Drawing.Point(660, 136)
        Me.lbl種別.Name = "lbl種別"
        Me.lbl種別.Size = New System.Drawing.Size(288, 20)
        Me.lbl種別.TabIndex = 12
        Me.lbl種別.Text = "予約CSVファイル"
        Me.lbl種別.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblヘッド
        '
        Me.lblヘッド.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblヘッド.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblヘッド.ForeColor = System.Drawing.Color.Green
        Me.lblヘッド.Location = New System.Drawing.Point(660, 156)
        Me.lblヘッド.Name = "lblヘッド"
        Me.lblヘッド.Size = New System.Drawing.Size(288, 20)
        Me.lblヘッド.TabIndex = 13
        Me.lblヘッド.Text = "予約CSVファイル"
        Me.lblヘッド.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRead_Co
        '
        Me.lblRead_Co.BackColor = System.Drawing.Color.White
        Me.lblRead_Co.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRead_Co.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRead_Co.ForeColor = System.Drawing.Color.Black
        Me.lblRead_Co.Location = New System.Drawing.Point(244, 220)
        Me.lblRead_Co.Name = "lblRead_Co"
        Me.lblRead_Co.Size = New System.Drawing.Size(124, 28)
        Me.lblRead_Co.TabIndex = 14
        Me.lblRead_Co.Text = "0 "
        Me.lblRead_Co.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOK_Co
        '
        Me.lblOK_Co.BackColor = System.Drawing.Color.White
        Me.lblOK_Co.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOK_Co.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOK_Co.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOK_Co.Location = New System.Drawing.Point(532, 220)
        Me.lblOK_Co.Name = "lblOK_Co"
        Me.lblOK_Co.Size = New System.Drawing.Size(124, 28)
        Me.lblOK_Co.TabIndex = 15
        Me.lblOK_Co.Text = "0 "
        Me.lblOK_Co.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNG_Co
        '
        Me.lblNG_Co.BackColor = System.Drawing.Color.White
        Me.lblNG_Co.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNG_Co.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNG_Co.ForeColor = System.Drawing.Color.Red
        Me.lblNG_Co.Location = New System.Drawing.Point(532, 248)
        Me.lblNG_Co.Name = "lblNG_Co"
        Me.lblNG_Co.Size = New System.Drawing.Size(124, 28)
        Me.lblNG_Co.TabIndex = 16
        Me.lblNG_Co.Text = "0 "
        Me.lblNG_Co.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSyori_Co
        '
        Me.lblSyori_Co.BackColor = System.Drawing.Color.White
        Me.lblSyori_Co.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyori_Co.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSyori_Co.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSyori_Co.Location = New System.Drawing.Point(820, 220)
        Me.lblSyori_Co.Name = "lblSyori_Co"
        Me.lblSyori_Co.Size = New System.Drawing.Size(124, 28)
        Me.lblSyori_Co.TabIndex = 18
        Me.lblSyori_Co.Text = "0 "
        Me.lblSyori_Co.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(696, 220)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(124, 28)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "処理件数 : "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(52, 148)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 28)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "読込ファイル :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTouroku_Co
        '
        Me.lblTouroku_Co.BackColor = System.Drawing.Color.White
        Me.lblTouroku_Co.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTouroku_Co.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTouroku_Co.ForeColor = System.Drawing.Color.Blue
        Me.lblTouroku_Co.Location = New System.Drawing.Point(820, 248)
        Me.lblTouroku_Co.Name = "lblTouroku_Co"
        Me.lblTouroku_Co.Size = New System.Drawing.Size(124, 28)
        Me.lblTouroku_Co.TabIndex = 21
        Me.lblTouroku_Co.Text = "0 "
        Me.lblTouroku_Co.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(696, 248)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(124, 28)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "登録件数 : "
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgvtest
        '
        Me.dgvtest.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvtest.Location = New System.Drawing.Point(156, 304)
        Me.dgvtest.Name = "dgvtest"
        Me.dgvtest.RowTemplate.Height = 21
        Me.dgvtest.Size = New System.Drawing.Size(436, 100)
        Me.dgvtest.TabIndex = 22
        Me.dgvtest.Visible = False
        '
        'mFrmH7832RS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1013, 713)
        Me.ControlBox = False
        Me.Controls.Add(Me.dgvtest)
        Me.Controls.Add(Me.lblTouroku_Co)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSyori_Co)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblNG_Co)
        Me.Controls.Add(Me.lblOK_Co)
        Me.Controls.Add(Me.lblRead_Co)
        Me.Controls.Add(Me.lblヘッド)
        Me.Controls.Add(Me.lbl種別)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblTiTle)
        Me.Controls.Add(Me.txtCSV_File)
        Me.Controls.Add(Me.lbl処理区分)
        Me.Controls.Add(Me.CntHP)
        Me.Controls.Add(Me.lblMemo1)
        Me.Controls.Add(Me.CntFP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.Name = "mFrmH7832RS"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = " "
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvtest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
