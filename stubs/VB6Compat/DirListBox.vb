' Stands in for Microsoft.VisualBasic.Compatibility.VB6.DirListBox: the VB6 compatibility library
' ships only with the .NET Framework on Windows; it is not served on NuGet and not part of Mono.
' A list of folders as VB6 showed it: the root, each folder down to the current one (Path), then
' the current folder's subfolders. DirList(-1) is the current folder, -2 its parent and so on up
' to the root; DirList(0) to DirList(n - 1) are the subfolders. DirListIndex is the selected entry
' in the same numbering. Setting Path selects the current folder (DirListIndex -1) and raises
' SelectedIndexChanged; a double click opens the folder clicked.
Namespace VB6

    Public Class DirListBox
        Inherits ListBox

        Private sPath As String
        Private sFolders() As String
        Private sSubFolders() As String
        Private bFilling As Boolean

        Public Sub New()
            Me.Path = CurDir()
        End Sub

        Public Property Path() As String
            Get
                Return sPath
            End Get
            Set(ByVal Value As String)
                ShowFolder(FullFolderPath(Value))
            End Set
        End Property

        Public ReadOnly Property DirListIndex() As Integer
            Get
                If Me.SelectedIndex < 0 Then Return -1
                Return Me.SelectedIndex - sFolders.Length
            End Get
        End Property

        Public ReadOnly Property DirList(ByVal Index As Integer) As String
            Get
                If Index < 0 Then Return sFolders(sFolders.Length + Index)
                Return sSubFolders(Index)
            End Get
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            If Not bFilling Then MyBase.OnSelectedIndexChanged(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            If Me.SelectedIndex >= 0 Then Me.Path = DirList(DirListIndex)
            MyBase.OnDoubleClick(e)
        End Sub

        Private Sub ShowFolder(ByVal Folder As String)
            Dim Chain As New List(Of String)
            Dim Names As New List(Of String)
            Dim SubFolders As New List(Of String)
            Dim Info As DirectoryInfo = New DirectoryInfo(Folder)

            If Not Info.Exists Then Throw New DirectoryNotFoundException("Path not found: " & Folder)
            For Each SubFolder As DirectoryInfo In Info.GetDirectories()
                If (SubFolder.Attributes And (FileAttributes.Hidden Or FileAttributes.System)) = 0 Then SubFolders.Add(SubFolder.FullName)
            Next
            SubFolders.Sort(StringComparer.CurrentCultureIgnoreCase)
            Do While Info IsNot Nothing
                Chain.Insert(0, Info.FullName)
                Names.Insert(0, IIf(Info.Parent Is Nothing, Info.FullName, Info.Name))
                Info = Info.Parent
            Loop

            sPath = Folder
            sFolders = Chain.ToArray()
            sSubFolders = SubFolders.ToArray()
            bFilling = True
            Try
                Me.BeginUpdate()
                Me.Items.Clear()
                ' Each level is indented two spaces more than the one above it.
                For Ix As Integer = 0 To Names.Count - 1
                    Me.Items.Add(Space(2 * Ix) & Names(Ix))
                Next
                For Each SubFolder As String In sSubFolders
                    Me.Items.Add(Space(2 * Names.Count) & System.IO.Path.GetFileName(SubFolder))
                Next
                Me.EndUpdate()
            Finally
                bFilling = False
            End Try
            Me.SelectedIndex = sFolders.Length - 1
        End Sub

    End Class

    Friend Module FolderPaths

        ''' <summary>
        ''' The full path of a folder, written with this system's separator and without a trailing
        ''' one (except for a root), so "/home/user\Pictures\" gives "/home/user/Pictures" on Linux.
        ''' </summary>
        Friend Function FullFolderPath(ByVal Folder As String) As String
            If System.IO.Path.DirectorySeparatorChar = "/"c Then Folder = Folder.Replace("\"c, "/"c)
            Folder = System.IO.Path.GetFullPath(Folder)
            If Folder.Length > System.IO.Path.GetPathRoot(Folder).Length Then
                Folder = Folder.TrimEnd(System.IO.Path.DirectorySeparatorChar, System.IO.Path.AltDirectorySeparatorChar)
            End If
            Return Folder
        End Function

    End Module

End Namespace
