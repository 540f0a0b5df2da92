' Declares a public form class whose body is empty.
Imports System.Windows.Forms

Public Class frmError

End Class
