Public NotInheritable Class abMain

  Private Sub abMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    ' Set the title of the form.
    Dim applicationTitle As String
    ' If the assembly has no title, the caption falls back to the assembly name with any extension
    ' stripped, so the caption still reads "About " plus a name.
    If My.Application.Info.Title <> "" Then
      applicationTitle = My.Application.Info.Title
    Else
      applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
    End If
    Me.Text = String.Format("About {0}", applicationTitle)
    ' Initialize all of the text displayed on the About Box.
    Me.LabelProductName.Text = My.Application.Info.ProductName
    Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
    Me.LabelCopyright.Text = My.Application.Info.Copyright
    Me.LabelCompanyName.Text = My.Application.Info.CompanyName
  End Sub



  Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
    Me.Close()
  End Sub

  Public Function Init() As Boolean
    Try
      With Me.TextBoxDescription
        ' CheckLicense(True) picks the first line: either "Registered" or the trial notice with
        ' the day count from TrialDaysLeft.
        If CheckLicense(True) Then
          .Text = "Registered"
        Else
          .Text = "Trial mode - " & TrialDaysLeft() & " days remaining"
        End If
        ' Each component line is appended to the text built so far, so the order here is the order
        ' shown. The box is made visible only once it is filled.
        .Text = .Text & vbCrLf & vbCrLf & "Component Versions:" & vbCrLf
        .Text = .Text & "  Program:  " & ComponentVersion("SelvaDor") & vbCrLf
        .Text = .Text & "  Parser Library:  " & ComponentVersion("ParseLib") & vbCrLf
        .Text = .Text & "  URL Library:  " & ComponentVersion("URLLib") & vbCrLf
        .Text = .Text & "  Advanced Parameter Metadata:  " & ComponentVersion("Advanced") & vbCrLf
        .Text = .Text & "  Provider MetaData:  " & ComponentVersion("MetaProvider") & vbCrLf
        .Text = .Text & "  Web MetaData:  " & ComponentVersion("Data") & vbCrLf
        .Visible = True
      End With
      Return True
    Catch ex As Exception
      ' After an error the function falls through and returns False, Boolean's default, and the
      ' box may be left partly filled and hidden.
      LogError(ex)
    End Try
  End Function

  Public Function ComponentVersion(ByVal ComponentName As String) As String
    Try
      ' Each key maps to its own source, and Advanced and MetaProvider read DataVersions under
      ' that same key. A name not listed here, or an error, returns Nothing.
      Select Case ComponentName
        Case "SelvaDor" : Return CurrentVersion()
        Case "ParseLib" : Return pLib.CurrentVersion
        Case "URLLib" : Return aLib.CurrentVersion
        Case "Advanced" : Return DataVersions.Item("Advanced")
        Case "MetaProvider" : Return DataVersions.Item("MetaProvider")
        Case "Data" : Return MetaDataVersion()
      End Select
    Catch ex As Exception
      LogError(ex)
    End Try
  End Function

  Private Sub TableLayoutPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TableLayoutPanel.Paint

  End Sub
End Class
