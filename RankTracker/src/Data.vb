' Reads an XML rank report into the shared RankData set, which keeps one DataTable per URL.
' RankData must already be assigned before AddURLRankData runs. A URL's table is built on first
' use with five fixed columns plus one column per provider. A report adds a row only when no row
' has the same date, time, search name and URL. Each SiteRank node in the report then fills its
' provider's column in that row. Errors are shown in a message box instead of being thrown.
Option Strict On
Option Explicit On
Imports System
Imports System.Data
Imports System.Xml
Module Data

    Public Function AddURLRankData(ByVal FileName As String) As Boolean

        Dim URLDoc As New XmlDocument
        Dim TheDate As String
        Dim TheTime As String
        Dim TheSearch As String
        Dim TheURL As String
        Dim TheTarget As String

        Try
            URLDoc.Load(FileName)
            TheDate = NodeVal(URLDoc, "Date")
            ' A missing Date node gives Nothing, and in VB an empty string also equals Nothing, so
            ' both reject the report.
            If TheDate = Nothing Then
                AddURLRankData = False
                Exit Function
            Else
                TheTime = NodeVal(URLDoc, "Time")
                TheSearch = NodeVal(URLDoc, "Search")
                TheTarget = NodeVal(URLDoc, "Target")
                TheURL = NodeVal(URLDoc, "URL")
            End If

            Dim dtURLTable As DataTable
            Dim dtResults() As DataRow
            If RankData.Tables.Contains(TheURL) Then
                dtURLTable = RankData.Tables(TheURL)
            Else
                dtURLTable = MakeURLDataTable(TheURL)
                RankData.Tables.Add(dtURLTable)
            End If
            ' Doubling single quotes keeps a value like O'Neil from ending the filter literal
            ' early, since it becomes 'O''Neil'.
            dtResults = dtURLTable.Select("Date = '" & Replace(TheDate, "'", "''") & "' AND Time = '" & Replace(TheTime, "'", "''") & "' AND SearchName = '" & Replace(TheSearch, "'", "''") & "' AND URL = '" & Replace(TheURL, "'", "''") & "'")
            ' An empty Select result has UBound -1, so a repeated report is skipped.
            If UBound(dtResults) = -1 Then
                Dim drURLRow As DataRow = dtURLTable.Rows.Add(TheDate, TheTime, TheSearch, TheTarget, TheURL)
                Dim ranks As XmlNodeList = URLDoc.SelectNodes("//SiteRank")
                For Each rank As XmlNode In ranks
                    ' The row is already in the table, so setting its fields fills the stored row.
                    AddRankNode(rank, dtURLTable, drURLRow)
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString())
            AddURLRankData = False
        End Try

    End Function

    Private Function AddRankNode(ByVal RankNode As XmlNode, ByVal dtRanks As DataTable, ByRef drNewRanks As DataRow) As String

        Try
            ' The first child is read as the provider name and the second as its rank, so nodes
            ' with fewer than two children are skipped.
            If RankNode.ChildNodes.Count > 1 Then
                Dim ProviderName As String = RankNode.ChildNodes(0).InnerText
                ' Names not in Providers have no column and are ignored.
                If dtRanks.Columns.Contains(ProviderName) Then
                    drNewRanks(ProviderName) = RankNode.ChildNodes(1).InnerText
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try

    End Function

    Private Function NodeVal(ByVal xDoc As XmlDocument, ByVal NodeName As String) As String

        Try
            ' The "//" prefix matches the element anywhere in the document, and only the first
            ' match is used.
            Dim Nodes As XmlNodeList = xDoc.SelectNodes("//" & NodeName)
            If Nodes.Count = 0 Then
                NodeVal = Nothing
            Else
                NodeVal = Nodes.Item(0).InnerText
            End If

        Catch ex As Exception
            MsgBox(ex.ToString())
            NodeVal = Nothing
        End Try

    End Function

    Private Function MakeURLDataTable(ByVal URL As String) As DataTable

        Try
            MakeURLDataTable = MakeDataTable(URL, "Date", "Time", "SearchName", "Target", "URL")
            Dim Provider As String
            ' Provider columns follow the five fixed ones, so the positional Rows.Add in
            ' AddURLRankData fills only the fixed columns.
            For Each Provider In Providers
                MakeURLDataTable.Columns.Add(Provider)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString())
            MakeURLDataTable = Nothing
        End Try

    End Function

    Private Function MakeDataTable(ByVal Name As String, ByVal ParamArray Columns() As String) As DataTable

        Try
            MakeDataTable = New DataTable(Name)
            Dim c As Int16
            ' An empty column list has UBound -1, so the loop never runs.
            For c = 0 To CShort(UBound(Columns))
                MakeDataTable.Columns.Add(Columns(c))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString())
            MakeDataTable = Nothing
        End Try

    End Function

End Module
