' Stands in for Infralution.Licensing's EvaluationMonitor: the licensing library is not served on
' NuGet and is not part of Mono. It stores the day a product was first used, and the latest day
' it was seen in use, in <application data>\<product name>\Evaluation.txt, and counts the days in
' use from the first.
Public Class EvaluationMonitor

    Private Const DATE_FORMAT As String = "yyyy-MM-dd"

    Private sStoreFile As String
    Private dFirstUse As Date
    Private dLastUse As Date

    Public Sub New(ByVal ProductName As String)
        sStoreFile = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ProductName), "Evaluation.txt")
        RecordUse()
    End Sub

    ''' <summary>
    ''' Days in use, the day of first use counting as day 1: first used yesterday gives 2. A clock
    ''' set back before the latest day seen does not lower the count.
    ''' </summary>
    Public ReadOnly Property DaysInUse() As Integer
        Get
            RecordUse()
            Return CInt(dLastUse.Subtract(dFirstUse).TotalDays) + 1
        End Get
    End Property

    Private Sub RecordUse()
        Dim sLines() As String

        dFirstUse = Today
        dLastUse = Today
        Try
            If File.Exists(sStoreFile) Then
                sLines = File.ReadAllLines(sStoreFile)
                ' A first-use date that can't be read starts no fresh trial, as below.
                dFirstUse = ReadDate(sLines, 0, Today.AddYears(-1))
                dLastUse = ReadDate(sLines, 1, dFirstUse)
            End If
            If dLastUse < Today Then dLastUse = Today
            If dLastUse < dFirstUse Then dLastUse = dFirstUse
            Directory.CreateDirectory(Path.GetDirectoryName(sStoreFile))
            File.WriteAllLines(sStoreFile, New String() {dFirstUse.ToString(DATE_FORMAT, CultureInfo.InvariantCulture), dLastUse.ToString(DATE_FORMAT, CultureInfo.InvariantCulture)})
        Catch ex As Exception
            ' A store that can't be read or written (a folder in its place) starts no fresh trial:
            ' the first use is taken as a year back, past the end of the evaluation.
            dFirstUse = Today.AddYears(-1)
        End Try
    End Sub

    Private Function ReadDate(ByVal Lines() As String, ByVal Index As Integer, ByVal DefaultDate As Date) As Date
        Dim dRead As Date

        If Index < Lines.Length AndAlso Date.TryParseExact(Trim(Lines(Index)), DATE_FORMAT, CultureInfo.InvariantCulture, DateTimeStyles.None, dRead) Then
            Return dRead
        End If
        Return DefaultDate
    End Function

End Class
