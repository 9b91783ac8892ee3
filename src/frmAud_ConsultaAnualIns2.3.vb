Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmAud_ConsultaAnualIns2
	Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
	
#End Region 
End Class
