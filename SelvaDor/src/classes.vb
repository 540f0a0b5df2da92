''' <summary>
''' Holds shared types and lookups: an enum of result display modes, search helpers that find a site
''' checker or provider group by key, and small record classes for results, scrapbooks, pages,
''' browsers, colours and categories. The lookups search either a VB Collection passed in or the
''' global collections. SortClass compares ListView rows on one column, as text or as numbers, in
''' either direction. Many members wrap their work in Try blocks that pass exceptions to LogError
''' and then return a default instead of raising.
''' </summary>
Module Classes
  ''' <summary>
  ''' Modes run from 1 to 3, and RD_FIRST and RD_LAST share the values of RD_1LINE and RD_3LINE,
  ''' marking the bounds of that range.
  ''' </summary>
  Public Enum ResultDisplayModes
    RD_FIRST = 1
    RD_1LINE = 1
    RD_2LINE = 2
    RD_3LINE = 3
    RD_LAST = 3
  End Enum

  ''' <summary>
  ''' A passed collection is searched on its own, and the global SiteCheckers only when none is
  ''' given. Lookup is by key, and a missing key or an error returns Nothing.
  ''' </summary>
  Public Function FindSiteChecker(ByVal CheckerName As String, Optional ByVal Checkers As Collection = Nothing) As SiteChecker
    Try
      If Checkers IsNot Nothing Then
        If Checkers.Contains(CheckerName) Then Return Checkers.Item(CheckerName)
      Else
        If SiteCheckers.Contains(CheckerName) Then Return SiteCheckers.Item(CheckerName)
      End If
      Return Nothing
    Catch ex As Exception
      LogError(ex)
    End Try
    Return Nothing
  End Function

  Public Function FindProviderGroup(ByVal ProviderGroupName As String, Optional ByVal ProviderGroups As Collection = Nothing) As ProviderGroup
    Try
      ' Comparing with Nothing treats an empty name the same as a null one, so either returns
      ' Nothing without any lookup.
      If ProviderGroupName <> Nothing Then
        If ProviderGroups IsNot Nothing Then
          If ProviderGroups.Contains(ProviderGroupName) Then Return ProviderGroups.Item(ProviderGroupName)
        Else
          ' Base groups are checked before user groups, so if both hold the same key the base
          ' group is returned.
          If BaseProviderGroups.Contains(ProviderGroupName) Then Return BaseProviderGroups.Item(ProviderGroupName)
          If MyProviderGroups.Contains(ProviderGroupName) Then Return MyProviderGroups.Item(ProviderGroupName)
        End If
      End If
    Catch ex As Exception
      LogError(ex)
    End Try
    Return Nothing
  End Function

  Public Class ResultListEntry
    Public ID As Integer
    Public Name As String
    Public Desc As String
    Public Target As String
    Public Added As String
    Public Provider As String
    Public ProviderGroup As String
    ''' <summary>
    ''' ID arrives as a Short and widens into the Integer field.
    ''' </summary>
    Public Sub New(ByVal ID As Short, ByVal Name As String, ByVal Desc As String, ByVal Target As String, ByVal Added As String, ByVal Provider As String, ByVal ProviderGroup As String)
      Try
        Me.ID = ID
        Me.Name = Name
        Me.Desc = Desc
        Me.Target = Target
        Me.Added = Added
        Me.Provider = Provider
        Me.ProviderGroup = ProviderGroup
      Catch ex As Exception
        LogError(ex)
      End Try
    End Sub
    ''' <summary>
    ''' A list showing these objects displays their ToString, here the Name.
    ''' </summary>
    Public Overrides Function ToString() As String
      Return Name
    End Function
  End Class

  Public Class ScrapBook
    Public Name As String
    Public Folder As String
    Public Desc As String
    Public Pages As New Collection
    Public Sub New()
    End Sub
    Public Sub New(ByVal Name As String, ByVal Folder As String)
      Me.Name = Name
      Me.Folder = Folder
      Me.Desc = Desc
    End Sub
  End Class

  Public Class PageEntry
    Public Title As String
    Public File As String
    Public PageNumber As Integer
    Public Sub New()
    End Sub
    Public Sub New(ByVal Title As String, ByVal File As String, ByVal PageNumber As Short)
      Me.Title = Title
      Me.File = File
      Me.PageNumber = PageNumber
    End Sub
    ''' <summary>
    ''' PageNumber 3 displays as "Page 3".
    ''' </summary>
    Public Overrides Function ToString() As String
      Return "Page " & PageNumber
    End Function
  End Class

  Public Class SortClass
    Implements System.Collections.IComparer
    Private mColumn As Integer
    Public bNumeric As Boolean
    Public Property column() As Integer
      Get
        Return mColumn
      End Get
      Set(ByVal Value As Integer)
        mColumn = Value
      End Set
    End Property

    Public Property Numeric() As Boolean
      Get
        Return bNumeric
      End Get
      Set(ByVal Value As Boolean)
        bNumeric = Value
      End Set
    End Property

    Private m_bAltSort As Boolean
    Public Property AltSort() As Boolean
      Get
        Return m_bAltSort
      End Get
      Set(ByVal Value As Boolean)
        m_bAltSort = Value
      End Set
    End Property

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
      Dim m1 As System.Windows.Forms.ListViewItem = CType(x, System.Windows.Forms.ListViewItem)
      Dim m2 As System.Windows.Forms.ListViewItem = CType(y, System.Windows.Forms.ListViewItem)
      Try
        If x IsNot Nothing Then
          ' If x is Nothing or either row lacks column mColumn, no value is returned, so the
          ' function yields 0 and the rows count as equal. A CDbl failure is logged and also
          ' yields 0.
          If (m1.SubItems.Count > mColumn And m2.SubItems.Count > mColumn) Then
            ' Numeric mode parses the text as Double, so "9" sorts before "10", whereas text mode
            ' puts "10" first. AltSort reverses the order by swapping the operands.
            If bNumeric Then
              If m_bAltSort Then
                Return CDbl(m2.SubItems(mColumn).Text).CompareTo(CDbl(m1.SubItems(mColumn).Text))
              Else
                Return CDbl(m1.SubItems(mColumn).Text).CompareTo(CDbl(m2.SubItems(mColumn).Text))
              End If
            Else
              If m_bAltSort Then
                Return String.Compare(m2.SubItems(mColumn).Text, m1.SubItems(mColumn).Text)
              Else
                Return String.Compare(m1.SubItems(mColumn).Text, m2.SubItems(mColumn).Text)
              End If
            End If
          End If
        End If
      Catch ex As Exception
        LogError(ex)
      End Try
    End Function
  End Class
End Module

Public Class BrowserEntry
  Public Browser As System.Windows.Forms.WebBrowser
  Public Provider As String
  Public DocSize As Integer
  Public Available As Boolean
  Public Sub New()
    Try
      Me.Available = True
    Catch ex As Exception
      LogError(ex)
    End Try
  End Sub
End Class

Public Class ColorItem
  Public Name As String
  Public Value As System.Drawing.Color
  Public Custom As Boolean
  ''' <summary>
  ''' Custom defaults to False when it is omitted.
  ''' </summary>
  Public Sub New(ByVal Name As String, ByVal Value As System.Drawing.Color, Optional ByVal Custom As Boolean = False)
    Me.Name = Name
    Me.Value = Value
    Me.Custom = Custom
  End Sub
  Public Overrides Function ToString() As String
    Return Name
  End Function
End Class

Public Class Category
  Public Name As String
  Public ID As String
  Public Sub New(ByVal Name As String)
    Try
      Me.Name = Name
      ' A category made from a name alone gets the next free numeric ID from UniqueUserID.
      Me.ID = UniqueUserID()
    Catch ex As Exception
      LogError(ex)
    End Try
  End Sub
  Public Sub New(ByVal Name As String, ByVal ID As String)
    Try
      Me.Name = Name
      Me.ID = ID
    Catch ex As Exception
      LogError(ex)
    End Try
  End Sub
  Public Overrides Function ToString() As String
    Return Name
  End Function
  ''' <summary>
  ''' Scans Categories for the highest numeric ID and returns one more, starting at 1001. With IDs
  ''' "1001" and "1005" it returns "1006", and with no categories it returns "1001". Non-numeric IDs
  ''' give Val 0 and never raise the result. The Short is returned as text. An error, including a
  ''' next ID past 32767, is logged and gives "-1".
  ''' </summary>
  Private Function UniqueUserID() As String
    Dim Category As Category
    Dim id As Short = 1001
    Try
      For Each Category In Categories
        If Val(Category.ID) >= id Then id = Val(Category.ID) + 1
      Next
      Return id
    Catch ex As Exception
      LogError(ex)
    End Try
    Return "-1"
  End Function
End Class
