Option Strict Off
Option Explicit On
Partial Public Class frmMessage
	Inherits System.Windows.Forms.Form
End Class
