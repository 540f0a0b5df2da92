''' <summary>
''' Stores one link's title, description, two URLs and an ad flag, cutting the title to 100
''' characters and trimming each text field; constructor errors are logged, not thrown.
''' </summary>
Public Class ParsedLink

  Public [Title], Desc, DislpayURL, LinkURL As String
  Public Ad As Boolean
  Public Sub New(ByVal Ad As Boolean, ByVal Title As String, ByVal Desc As String, ByVal DislpayURL As String, Optional ByVal LinkURL As String = Nothing)
    Try
      ' The cut happens before Trim, so a title cut to 100 characters can get shorter again if it
      ' has edge spaces.
      If Len(Title) > 100 Then
        Title = Left(Title, 100)
      End If
      Me.Ad = Ad
      Me.Title = Trim(Title)
      Me.Desc = Trim(Desc)
      Me.DislpayURL = Trim(DislpayURL)
      ' Trim turns an omitted Nothing link into an empty string.
      Me.LinkURL = Trim(LinkURL)
    Catch ex As Exception
      LogError(ex, Nothing, Nothing)
    End Try

  End Sub
End Class
