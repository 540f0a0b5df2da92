''' <summary>
''' Keeps a shared DataSet, RankData, stored as RankData.xml next to the executable, with one table
''' per URL, and draws text charts of rank over dates for a chosen URL, target and provider into
''' txtPlot, which can then be printed. Load reads the XML or starts an empty set, then fills the
''' URL list. Selecting a URL fills the target and provider lists, and the plot buttons read all
''' three. Started with command-line arguments, the form imports a file if asked, saves, and ends
''' without showing. Printing passes the text through PrintText, which each page handler trims until
''' it is empty.
''' </summary>
Public Class frmRankTracker
    Public sAppPath As String
    ''' <summary>
    ''' Set only by the import button; the command-line import saves at once instead, so closing
    ''' rewrites RankData.xml only after an interactive import.
    ''' </summary>
    Dim bDataChanged As Boolean = False

    ''' <summary>
    ''' Text still waiting to be printed: PrintDoc fills it and pdPrintPage cuts off each page's
    ''' part, so it ends as the last page's remainder.
    ''' </summary>
    Dim PrintText As String
    ''' <summary>
    ''' A fixed-width font keeps the padded plot columns aligned on paper.
    ''' </summary>
    Dim PrintFont As New Font("Courier New", 8)


    Private Sub frmRankTracker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' The trailing backslash lets file names be appended directly.
            sAppPath = Application.StartupPath & "\"
            Dim CmdArgs() As String = System.Environment.GetCommandLineArgs()

            ofdRanks.InitialDirectory = sAppPath

            ' Dir returns an empty string for a missing file, and in VB an empty string equals
            ' Nothing, so this branch runs only when the file exists.
            If Dir(sAppPath & "RankData.xml") <> Nothing Then
                RankData = New DataSet
                RankData.ReadXml(sAppPath & "RankData.xml")
            Else
                ' The DataSet name becomes the root element name when the XML is written.
                RankData = New DataSet("RankData")
            End If
            ShowURLs()

            ' CmdArgs(0) is the program path, so real arguments start at index 1, e.g. "addranks
            ' file" gives sCMD "ADDRANKS" and the file in CmdArgs(2).
            If UBound(CmdArgs) > 0 Then
                Dim sCMD As String = UCase(Trim(CmdArgs(1)))
                Select Case sCMD
                    Case "ADDRANKS"
                        If UBound(CmdArgs) > 1 Then
                            AddURLRankData(CmdArgs(2))
                            RankData.WriteXml(sAppPath & "RankData.xml", XmlWriteMode.WriteSchema)
                        End If
                End Select
                ' Any argument, recognized or not, reaches End here, so the form is only used
                ' interactively when started with no arguments.
                RankData.Dispose()
                End

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub frmRankTracker_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If bDataChanged Then
                RankData.WriteXml(sAppPath & "RankData.xml", XmlWriteMode.WriteSchema)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub cboURLs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboURLs.SelectedIndexChanged
        Try
            Dim s As String = cboURLs.SelectedItem
            If Not s Is Nothing Then
                ' Table names are the URLs, so the selected item names its table directly.
                Dim bFound As Boolean = RankData.Tables.Contains(s)
                If bFound Then
                    cboTargets.Items.Clear()
                    Dim tbl As DataTable = RankData.Tables(s)
                    For Each dr As DataRow In tbl.Rows
                        ' Each target is listed once, however many rows carry it.
                        If Not cboTargets.Items.Contains(dr.Item("Target")) Then
                            cboTargets.Items.Add(dr.Item("Target"))
                        End If
                    Next
                    If cboTargets.Items.Count > 0 Then
                        cboTargets.SelectedIndex = 0
                    End If

                    cboProviders.Items.Clear()
                    ' Columns before index 5 are skipped, and every later column name is offered
                    ' as a provider.
                    For ctr As Int16 = 5 To tbl.Columns.Count - 1
                        cboProviders.Items.Add(tbl.Columns(ctr).ColumnName)
                    Next
                    If cboProviders.Items.Count > 0 Then
                        cboProviders.SelectedIndex = 0
                    End If


                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub btnAddRanks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRanks.Click
        Try
            With ofdRanks
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    AddURLRankData(.FileName)
                    bDataChanged = True
                End If
            End With
            ShowURLs()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub btnPlotRanks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlotRanks.Click
        Dim URL As String = cboURLs.SelectedItem
        Dim Target As String = cboTargets.SelectedItem
        Dim Provider As String = cboProviders.SelectedItem
        Try
            If Not URL Is Nothing And Not Target Is Nothing And Not Provider Is Nothing Then
                PlotRanks(URL, Target, Provider)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub PlotRanks(ByVal URL As String, ByVal Target As String, ByVal Provider As String)
        Dim Pos As Int16
        ' The start values make the first rank set both bounds; with no ranks, minVal 1000 stays
        ' above maxVal 0, so no rank lines are drawn, only the headers.
        Dim minVal As Int16 = 1000
        Dim maxVal As Int16 = 0
        Dim rankVal As Int16
        Dim rank As Int16
        Dim tbl As DataTable
        Dim dv As DataView
        Dim drv As DataRowView
        Dim coll As New Collection
        Dim strDate, strPlot As String
        Dim strSpacer As String = "    "
        Dim i, j, k As Int16
        Try
            If RankData.Tables.Contains(URL) Then
                ' Output is appended, so successive plots stack up until Clear is pressed.
                txtPlot.Text += "Rank trends for " & URL & ":  " & _
                                "Provider = " & Provider & ", Target = " & Target & ControlChars.CrLf

                tbl = RankData.Tables(URL)

                ' Doubling single quotes keeps a target like O'Neil from breaking the filter
                ' expression; rows come in Date sort order.
                dv = New DataView(tbl, "Target = '" & Replace(Target, "'", "''") & "'", "Date ASC", DataViewRowState.CurrentRows)
                For i = 0 To dv.Count - 1
                    drv = dv(i)
                    If tbl.Columns.Contains(Provider) Then
                        ' Each column header is three spaces plus the date minus its last five
                        ' characters, padded to 5. The initial four spaces leave room for the rank
                        ' label, and for a 10-character date string the header matches the
                        ' 5-character prefix searched below.
                        strSpacer += "   " & Strings.Left(drv.Item("Date"), Len(drv.Item("Date")) - 5).PadRight(5)
                    End If
                Next

                txtPlot.Text += strSpacer & ControlChars.CrLf

                For j = 0 To dv.Count - 1
                    drv = dv(j)
                    If tbl.Columns.Contains(Provider) Then
                        If Not drv.Item(Provider) Is DBNull.Value Then
                            rankVal = Val(drv.Item(Provider))
                            If rankVal < minVal Then minVal = rankVal
                            If rankVal > maxVal Then maxVal = rankVal
                        End If
                    End If
                Next

                ' One text line per rank value, lowest number on top.
                For rank = minVal To maxVal
                    ' The rank is right-aligned in 3 characters, and spaces fill the rest of the
                    ' header width.
                    strPlot = rank.ToString.PadLeft(3) & Space(Len(strSpacer) - 3)
                    For k = 0 To dv.Count - 1
                        drv = dv(k)
                        If tbl.Columns.Contains(Provider) AndAlso Not drv.Item(Provider) Is DBNull.Value Then
                            rankVal = Val(drv.Item(Provider))
                            If rankVal = rank Then
                                strDate = Strings.Left(drv.Item("Date"), 5)
                                ' InStr gives the 1-based start of the date's header. The splice
                                ' keeps characters 1 to Pos+1, puts "*" at Pos+2 and resumes at
                                ' Pos+3, so the length stays the same and the star sits in the
                                ' header's third character. For example, Pos 8 puts it at 10.
                                ' Dates with the same first five characters share the first
                                ' matching column.
                                Pos = InStr(strSpacer, strDate)
                                strPlot = Strings.Left(strPlot, Pos + 1) & "*" & Strings.Right(strPlot, Len(strPlot) - Pos - 2)
                            End If
                        End If
                    Next
                    txtPlot.Text += strPlot & ControlChars.CrLf
                Next
                txtPlot.Text += ControlChars.CrLf & ControlChars.CrLf
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub btnPlotAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlotAll.Click
        Dim URL As String = cboURLs.SelectedItem
        Dim Target As String = cboTargets.SelectedItem
        Dim Provider As String
        Try
            If Not URL Is Nothing And Not Target Is Nothing Then
                ' Plots are stacked in txtPlot, one per provider listed for the current URL.
                For Each Provider In cboProviders.Items
                    PlotRanks(URL, Target, Provider)
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            PrintDoc(txtPlot.Text)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            txtPlot.Clear()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            ' Close raises FormClosing, which saves changed data; if it throws, End stops the
            ' program without that save.
            Me.Close()
        Catch ex As Exception
            End
        End Try
    End Sub

    Private Sub ShowURLs()
        Try
            cboURLs.Items.Clear()
            For Each tbl As DataTable In RankData.Tables
                cboURLs.Items.Add(tbl.TableName)
            Next
            If cboURLs.Items.Count > 0 Then
                ' Changing the index from -1 after Clear raises SelectedIndexChanged, which
                ' refills targets and providers for the first URL.
                cboURLs.SelectedIndex = 0
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub PrintDoc(ByVal Text As String, Optional ByVal NoDialog As Boolean = False)
        Try
            PrintText = Text
            dlgPrint.Document = pdPrint
            ' With NoDialog set, OrElse skips showing the print dialog entirely.
            If NoDialog OrElse dlgPrint.ShowDialog() = DialogResult.OK Then
                pdPrint.Print()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub pdPrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdPrint.PrintPage
        Dim PrintFormat As New StringFormat
        Try
            Dim marginRect As New RectangleF(e.MarginBounds.Left, e.MarginBounds.Top, e.MarginBounds.Width, e.MarginBounds.Height)
            ' The measuring area is one font line shorter than the drawing area, so the text
            ' counted as fitting stays inside the rectangle DrawString uses.
            Dim measureRect As New SizeF(e.MarginBounds.Width, e.MarginBounds.Height - PrintFont.GetHeight(e.Graphics))
            PrintFormat.Trimming = StringTrimming.Word
            Dim fit, lines As Int32
            ' Word trimming makes fit stop at a word boundary; fit is the character count that
            ' fits this page.
            e.Graphics.MeasureString(PrintText, PrintFont, measureRect, PrintFormat, fit, lines)
            Dim toPrint As String = PrintText.Substring(0, fit)
            e.Graphics.DrawString(toPrint, PrintFont, Brushes.Black, marginRect, PrintFormat)
            ' Storing the remainder and setting HasMorePages makes the PrintDocument raise
            ' PrintPage again for the next page.
            If fit < PrintText.Length Then
                PrintText = PrintText.Substring(fit)
                e.HasMorePages = True
            Else
                e.HasMorePages = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
