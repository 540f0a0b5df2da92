Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Math
Imports System.Runtime
Imports System.Threading
Imports ParseLib
Imports UrlLib

Partial Public Class frmSelvaDor
	Inherits System.Windows.Forms.Form

#Region "Declarations"

#Region "Form"

#End Region


#End Region

End Class
