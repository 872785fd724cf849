<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmH7832RS_設定
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCSV_READ_PATH As System.Windows.Forms.TextBox
    Friend WithEvents chkCSV_READ_Last As System.Windows.Forms.CheckBox
    Friend WithEvents txtCSV_WRITE_PATH As System.Windows.Forms.TextBox
    Friend WithEvents chkCSV_WRITE_Last As System.Windows.Forms.CheckBox
    Friend WithEvents txtPDF_PATH As System.Windows.Forms.TextBox
    Friend WithEvents txtプリンター As System.Windows.Forms.TextBox

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CntHP = New cntHaedPanel.cntHeadPanel()
        Me.CntFP = New cntFkeyPanel.cntFkeyPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCSV_READ_PATH = New System.Windows.Forms.TextBox()
        Me.chkCSV_READ_Last = New System.Windows.Forms.CheckBox()
        Me.txtCSV_WRITE_PATH = New System.Windows.Forms.TextBox()
        Me.chkCSV_WRITE_Last = New System.Windows.Forms.CheckBox()
        Me.txtPDF_PATH = New System.Windows.Forms.TextBox()
        Me.txtプリンター = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'CntHP
        '
        Me.CntHP.Location = New System.Drawing.Point(0, 0)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(1012, 96)
        Me.CntHP.TabIndex = 0
        Me.CntHP.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(40, 130)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 24)
        Me.Label1.Text = "ＣＳＶ読込フォルダ :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCSV_READ_PATH
        '
        Me.txtCSV_READ_PATH.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCSV_READ_PATH.Location = New System.Drawing.Point(244, 130)
        Me.txtCSV_READ_PATH.Name = "txtCSV_READ_PATH"
        Me.txtCSV_READ_PATH.Size = New System.Drawing.Size(520, 24)
        Me.txtCSV_READ_PATH.TabIndex = 1
        '
        'chkCSV_READ_Last
        '
        Me.chkCSV_READ_Last.AutoSize = True
        Me.chkCSV_READ_Last.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCSV_READ_Last.Location = New System.Drawing.Point(244, 160)
        Me.chkCSV_READ_Last.Name = "chkCSV_READ_Last"
        Me.chkCSV_READ_Last.TabIndex = 2
        Me.chkCSV_READ_Last.Text = " 前回読込んだフォルダを使います"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(40, 210)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 24)
        Me.Label2.Text = "ＣＳＶ書出フォルダ :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCSV_WRITE_PATH
        '
        Me.txtCSV_WRITE_PATH.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCSV_WRITE_PATH.Location = New System.Drawing.Point(244, 210)
        Me.txtCSV_WRITE_PATH.Name = "txtCSV_WRITE_PATH"
        Me.txtCSV_WRITE_PATH.Size = New System.Drawing.Size(520, 24)
        Me.txtCSV_WRITE_PATH.TabIndex = 3
        '
        'chkCSV_WRITE_Last
        '
        Me.chkCSV_WRITE_Last.AutoSize = True
        Me.chkCSV_WRITE_Last.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCSV_WRITE_Last.Location = New System.Drawing.Point(244, 240)
        Me.chkCSV_WRITE_Last.Name = "chkCSV_WRITE_Last"
        Me.chkCSV_WRITE_Last.TabIndex = 4
        Me.chkCSV_WRITE_Last.Text = " 前回書出したフォルダを使います"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(40, 290)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(200, 24)
        Me.Label3.Text = "ＰＤＦフォルダ :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPDF_PATH
        '
        Me.txtPDF_PATH.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPDF_PATH.Location = New System.Drawing.Point(244, 290)
        Me.txtPDF_PATH.Name = "txtPDF_PATH"
        Me.txtPDF_PATH.Size = New System.Drawing.Size(520, 24)
        Me.txtPDF_PATH.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(40, 340)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(200, 24)
        Me.Label4.Text = "プリンター :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtプリンター
        '
        Me.txtプリンター.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtプリンター.Location = New System.Drawing.Point(244, 340)
        Me.txtプリンター.Name = "txtプリンター"
        Me.txtプリンター.Size = New System.Drawing.Size(520, 24)
        Me.txtプリンター.TabIndex = 6
        '
        'CntFP
        '
        Me.CntFP.Location = New System.Drawing.Point(0, 420)
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(1012, 100)
        Me.CntFP.TabIndex = 0
        Me.CntFP.TabStop = False
        '
        'FrmH7832RS_設定
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1013, 520)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtプリンター)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPDF_PATH)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkCSV_WRITE_Last)
        Me.Controls.Add(Me.txtCSV_WRITE_PATH)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkCSV_READ_Last)
        Me.Controls.Add(Me.txtCSV_READ_PATH)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CntFP)
        Me.Controls.Add(Me.CntHP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.Name = "FrmH7832RS_設定"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
