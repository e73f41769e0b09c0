Imports VB = Microsoft.VisualBasic
Imports System.Globalization.CultureInfo
Imports Microsoft.VisualBasic.Compatibility


Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
End Class
