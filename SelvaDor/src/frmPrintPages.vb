' Declares the frmPrintPages class with an empty imports region and no members.
#Region " Imports "
#End Region

Public Class frmPrintPages

End Class
