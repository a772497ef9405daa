Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports ADODB
Partial Public Class frmMondaiEditor
	Inherits System.Windows.Forms.Form

End Class
