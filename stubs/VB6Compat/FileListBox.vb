' Stands in for Microsoft.VisualBasic.Compatibility.VB6.FileListBox: the VB6 compatibility library
' ships only with the .NET Framework on Windows; it is not served on NuGet and not part of Mono.
' A list of the files in Path whose names match Pattern, one or more wildcards ("*", "?")
' separated by ";", matched ignoring case as VB6 did: "*.jpg;*.png" lists "a.JPG" and "b.png".
Namespace VB6

    Public Class FileListBox
        Inherits ListBox

        Private sPath As String
        Private sPattern As String = "*.*"
        Private bFilling As Boolean

        Public Sub New()
            Me.Path = CurDir()
        End Sub

        Public Property Path() As String
            Get
                Return sPath
            End Get
            Set(ByVal Value As String)
                Value = FullFolderPath(Value)
                If Not Directory.Exists(Value) Then Throw New DirectoryNotFoundException("Path not found: " & Value)
                sPath = Value
                ShowFiles()
            End Set
        End Property

        Public Property Pattern() As String
            Get
                Return sPattern
            End Get
            Set(ByVal Value As String)
                sPattern = Value
                ShowFiles()
            End Set
        End Property

        ''' <summary>
        ''' The selected file's name without its folder, or "" when none is selected.
        ''' </summary>
        Public ReadOnly Property FileName() As String
            Get
                If Me.SelectedIndex < 0 Then Return ""
                Return CStr(Me.Items(Me.SelectedIndex))
            End Get
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            If Not bFilling Then MyBase.OnSelectedIndexChanged(e)
        End Sub

        Private Sub ShowFiles()
            Dim Matches As New List(Of Regex)
            Dim Names As New List(Of String)
            Dim sWildcard As String

            For Each sWildcard In Split(sPattern, ";")
                sWildcard = Trim(sWildcard)
                If sWildcard <> "" Then
                    ' "*" is any run of characters and "?" any one; a closing ".*" also takes a name
                    ' without an extension, so "*.*" lists every file.
                    sWildcard = Regex.Escape(sWildcard).Replace("\*", ".*").Replace("\?", ".")
                    If sWildcard.EndsWith("\..*") Then sWildcard = Strings.Left(sWildcard, Len(sWildcard) - 4) & "(\..*)?"
                    Matches.Add(New Regex("^" & sWildcard & "$", RegexOptions.IgnoreCase))
                End If
            Next
            For Each Info As FileInfo In New DirectoryInfo(sPath).GetFiles()
                If (Info.Attributes And (FileAttributes.Hidden Or FileAttributes.System)) = 0 Then
                    For Each Match As Regex In Matches
                        If Match.IsMatch(Info.Name) Then
                            Names.Add(Info.Name)
                            Exit For
                        End If
                    Next
                End If
            Next
            Names.Sort(StringComparer.CurrentCultureIgnoreCase)

            bFilling = True
            Try
                Me.BeginUpdate()
                Me.Items.Clear()
                Me.Items.AddRange(Names.ToArray())
                Me.EndUpdate()
            Finally
                bFilling = False
            End Try
        End Sub

    End Class

End Namespace
