' Stands in for Microsoft.VisualBasic.Compatibility.VB6.DriveListBox: the VB6 compatibility library
' ships only with the .NET Framework on Windows; it is not served on NuGet and not part of Mono.
' A drop-down list of the file system roots ("C:\", "D:\" on Windows; "/" on Linux).
Namespace VB6

    Public Class DriveListBox
        Inherits ComboBox

        Public Sub New()
            Dim sRoot As String

            Me.DropDownStyle = ComboBoxStyle.DropDownList
            For Each Info As DriveInfo In DriveInfo.GetDrives()
                ' Only true roots are drives; on Linux the other mount points are folders of "/".
                sRoot = Info.RootDirectory.FullName
                If sRoot = System.IO.Path.GetPathRoot(sRoot) AndAlso Not Me.Items.Contains(sRoot) Then Me.Items.Add(sRoot)
            Next
            sRoot = System.IO.Path.GetPathRoot(CurDir())
            If Not Me.Items.Contains(sRoot) Then Me.Items.Add(sRoot)
            Me.SelectedIndex = Me.Items.IndexOf(sRoot)
        End Sub

        ''' <summary>
        ''' The selected drive's root. Setting it selects the drive whose root starts with the value,
        ''' ignoring case ("c:" selects "C:\"); a drive not listed raises an IOException.
        ''' </summary>
        Public Property Drive() As String
            Get
                If Me.SelectedIndex < 0 Then Return ""
                Return CStr(Me.SelectedItem)
            End Get
            Set(ByVal Value As String)
                For Ix As Integer = 0 To Me.Items.Count - 1
                    If Value <> "" AndAlso CStr(Me.Items(Ix)).StartsWith(Value, StringComparison.OrdinalIgnoreCase) Then
                        Me.SelectedIndex = Ix
                        Exit Property
                    End If
                Next
                Throw New IOException("Device unavailable: " & Value)
            End Set
        End Property

    End Class

End Namespace
