Partial Public Class frmAud_ConsultaAnualIns2
    Inherits System.Windows.Forms.Form
End Class
