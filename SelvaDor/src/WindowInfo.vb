' Records a window's identifier, position, size and visibility; the constructor sets only the
' identifier.
Option Strict On
Option Explicit On

Public Class WindowInfo
    Public WindowName As WindowIDs
    Public Location As Point
    Public Size As Size
    Public Visible As Boolean

    Sub New(ByVal WindowName As WindowIDs)
        Me.WindowName = WindowName
    End Sub
End Class
