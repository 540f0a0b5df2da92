' Shared application state and helpers: the install path, name constants, lookup tables loaded
' from Advanced.xml, and error reporting. LoadAdvancedEntryTables fills dsAdvanced and picks its
' tables by the name constants, and AdvancedParamValue then reads a provider-specific value from a
' sorted view over one of those tables. Every routine here sends its own failures to LogError.
' LogError appends a timestamped entry to the error file and can also show the error form.
' sAppPath must be set before loading or logging.
Imports System.Data
Imports System.IO
Imports System.Windows.Forms

Module Globals
    ''' <summary>
    ''' It is joined directly to file names, so it must end with a path separator.
    ''' </summary>
    Public sAppPath As String

    Public Const sNone As String = "-- None --"
    Public Const sInternal = "***INTERNAL***"

    Public Const sTarget As String = "Target"
    Public Const sAge As String = "Age"
    Public Const sAllWords As String = "AllWords"
    Public Const sAnyWords As String = "AnyWords"
    Public Const sContent As String = "Content"
    Public Const sDomain As String = "Domain"
    Public Const sExactPhrase As String = "ExactPhrase"
    Public Const sFormat As String = "Format"
    Public Const sLanguage As String = "Language"
    Public Const sLinksTo As String = "LinksTo"
    Public Const sLocation As String = "Location"
    Public Const sNotWords As String = "NotWords"
    Public Const sRegion As String = "Region"
    Public Const SpaceMask As String = "+"
    Public Const ErrorFile As String = "AdvErrs.txt"

    Public AdvRegions As DataTable
    Public dvRegions As DataView

    Public AdvLanguages As DataTable
    Public dvLanguages As DataView

    Public AdvAges As DataTable
    Public dvAges As DataView

    Public AdvContents As DataTable
    Public dvContents As DataView

    Public AdvLocations As DataTable
    Public dvLocations As DataView

    Public AdvFormats As DataTable
    Public dvFormats As DataView

    Public dsAdvanced As New DataSet
    Public AdvancedParams As Collection
    Public AdvancedParamKeys As Collection

    Public bDisplayErrors As Boolean = False
    Public ErrorForm As New ParseLib.frmError


    Public Sub LoadAdvancedEntryTables()
        Try
            dsAdvanced.ReadXml(sAppPath & "Advanced.xml")
            ' A table missing from the XML leaves its variable Nothing. If ReadXml throws, none of
            ' these assignments run.
            AdvRegions = dsAdvanced.Tables(sRegion)
            AdvLanguages = dsAdvanced.Tables(sLanguage)
            AdvAges = dsAdvanced.Tables(sAge)
            AdvContents = dsAdvanced.Tables(sContent)
            AdvLocations = dsAdvanced.Tables(sLocation)
            AdvFormats = dsAdvanced.Tables(sFormat)
        Catch exAdvTables As Exception
            LogError(exAdvTables)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the Provider column of the first row matching ValueName. It returns Nothing when no
    ''' row matches, the column is absent or an error occurs, and "" when the cell holds "~". For
    ''' example, ("x", "AOL") reads the Netscape column of row "x".
    ''' </summary>
    Public Function AdvancedParamValue(ByVal ParamDataView As DataView, _
        ByVal ValueName As String, ByVal Provider As String) As String
        Dim sReturn As String = Nothing
        Dim drv As DataRowView
        Dim drvs() As DataRowView
        Try
            If Provider = "AOL" Then Provider = "Netscape"
            ' FindRows searches the view's Sort key, so ParamDataView must be sorted on the
            ' value-name column. An unsorted view throws, and that is logged here.
            drvs = ParamDataView.FindRows(ValueName)
            If UBound(drvs) > -1 Then
                drv = drvs(0)
                If drv.DataView.Table.Columns.Contains(Provider) Then
                    sReturn = drv.Item(Provider)
                    If sReturn = "~" Then sReturn = ""
                End If
            End If
            Return sReturn
        Catch exAdvancedParamValue As Exception
            LogError(exAdvancedParamValue)
            Return sReturn
        End Try
    End Function

    ''' <summary>
    ''' Writes the exception, then recurses through each InnerException with a dashed separator
    ''' between levels.
    ''' </summary>
    Private Sub WriteError(ByVal strLog As StreamWriter, ByVal ex As Exception)
        With strLog
            .WriteLine(ex.ToString)
            If Not ex.InnerException Is Nothing Then
                strLog.WriteLine("-----------------------------------------------------------------------------------------")
                WriteError(strLog, ex.InnerException)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Opens the file in append mode. It returns Nothing instead of throwing, so an unwritable log
    ''' only skips the file output.
    ''' </summary>
    Private Function OpenLogFile() As StreamWriter
        Try
            OpenLogFile = New StreamWriter(sAppPath & ErrorFile, True)
        Catch exStrLog As Exception
            OpenLogFile = Nothing
        End Try
    End Function

    Public Sub LogError(ByVal ex As System.Exception, Optional ByVal Msg As String = Nothing, Optional ByVal Caller As System.Windows.Forms.Form = Nothing)
        Dim strLog As StreamWriter
        strLog = OpenLogFile()
        Try

            ' The form is shown before the file is written. With a Caller it is modal, so the log
            ' entry waits until the dialog closes.
            If bDisplayErrors Then ShowErrorForm(ex, Msg, Caller)

            If Not strLog Is Nothing Then
                strLog.WriteLine("=======================================================================================")
                strLog.WriteLine(System.DateTime.Now.ToShortDateString & "    " & System.DateTime.Now.ToShortTimeString)
                WriteError(strLog, ex)
                If Msg <> Nothing Then
                    strLog.WriteLine("Message: " & Msg)
                End If
                strLog.WriteLine("")
                strLog.Close()
            End If
        Catch exError As Exception
            Try
                If Not strLog Is Nothing Then strLog.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reuses a single form instance and builds a new one once the old one has been disposed.
    ''' Without Caller the form is modeless, so the returned result is whatever it holds at that
    ''' moment. After a failure the result is the default, None.
    ''' </summary>
    Public Function ShowErrorForm(ByVal ex As System.Exception, Optional ByVal Msg As String = Nothing, Optional ByVal Caller As System.Windows.Forms.Form = Nothing) As System.Windows.Forms.DialogResult
        Try
            If ErrorForm.IsDisposed Then
                ErrorForm = New ParseLib.frmError
            End If
            With ErrorForm
                .txtError.Text = "The following error has occured:" & vbNewLine & ex.ToString
                If Msg <> Nothing Then
                    .txtError.Text &= vbNewLine & "Message: " & Msg
                End If
                If Caller Is Nothing Then
                    .Show()
                Else
                    .ShowDialog(Caller)
                    Caller.BringToFront()
                End If
                Return .DialogResult
            End With
        Catch
            'Dont care if we cannot show the error form for some reason.
            ' otherwise we enter an infinite loop.
        End Try
    End Function
End Module
