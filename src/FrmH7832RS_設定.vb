Public Class FrmH7832RS_設定
    Inherits System.Windows.Forms.Form
End Class
