''' <summary>
''' Holds a named search button and its menu tree. SearchButton keeps a trimmed name, display text
''' and a Collection of items, and SearchButtonItem describes one entry, either a plain item or a
''' folder with its own Items collection. Each class's ToString returns its display value.
''' </summary>
Public Class SearchButton
    Public Name As String
    Public Text As String
    Public Tooltip As String
    Public Primary As String
    Public Items As New Collection

    Public Sub New(ByVal Name As String)
        Me.Name = Trim(Name)
    End Sub
    Public Sub New(ByVal Name As String, ByVal Text As String)
        Me.Name = Trim(Name)
        Me.Text = Text
    End Sub
    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
Public Class SearchButtonItem
    Public ItemType As ItemTypes
    Public SearchName As String
    Public Text As String
    Public Tooltip As String
    Public Items As New Collection
    Public Sub New(ByVal ItemType As ItemTypes, ByVal SearchName As String, ByVal Text As String, Optional ByVal ToolTip As String = Nothing)
        Try
            Me.ItemType = ItemType
            Me.SearchName = SearchName
            Me.Text = Text
            Me.Tooltip = ToolTip
            ' Folders get a fresh Collection here, replacing the one made by the field
            ' initializer; plain items keep that initializer's empty Collection.
            If ItemType = ItemTypes.IT_FOLDER Then Items = New Collection
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Sub
    Public Overrides Function ToString() As String
        Return Text
    End Function
    ''' <summary>
    ''' IT_FIRST and IT_LAST bound the valid range: items are 1 and folders 2.
    ''' </summary>
    Public Enum ItemTypes
        IT_FIRST = 1
        IT_ITEM = IT_FIRST
        IT_FOLDER
        IT_LAST = IT_FOLDER
    End Enum
End Class
