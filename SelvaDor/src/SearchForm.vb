''' <summary>
''' Names a search form, with its description and a Collection of panes.
''' </summary>
Public Class SearchForm
    Public Name As String
    Public Description As String
    Public Panes As New Collection
End Class
