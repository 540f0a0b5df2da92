' Asks a RichTextBox's window for the zero-based index of its topmost visible line, logging any
' exception.
Imports System.Threading

Partial Public Class frmSelvaDor
    Inherits System.Windows.Forms.Form

#Region "get last visible line"

    Public Function GetFirstLineVisible(ByVal rtf As RichTextBox) As Long
        Try
            Return SendMessage(rtf.Handle, EM_GETFIRSTVISIBLELINE, 0, 0)
        Catch ex As Exception
            LogError(ex)
        End Try
        ' Nothing converts to 0 for Long.
        Return Nothing
    End Function

#End Region

End Class
