''' <summary>
''' Runs a script one line at a time from the shared state below, so only one script can be held at
''' a time. A step that must wait (SEARCH, ADVANCED, PAUSE) sets bScriptPaused, which stops the
''' RunScript loop. A later call to RunScript continues from ScriptIndex.
''' </summary>
Module Scripting

    Private ScriptRanks As New Collection
    Private CurrentScriptName As String
    Private CurrentScript() As String
    Private ScriptGroup As ProviderGroup
    Private ScriptRankURL As String
    ''' <summary>
    ''' Always points at the next line to run. It is advanced before a step executes, so a step that
    ''' changes it (ENDLOOP) chooses the line that runs after it.
    ''' </summary>
    Private ScriptIndex As Short
    ''' <summary>
    ''' Set by LOOP to the line after the LOOP line, so ENDLOOP jumps back into the loop body
    ''' without running LOOP again.
    ''' </summary>
    Private LoopStart As Short
    Private swLog As IO.StreamWriter
    Private sResultFile As String
    Private sRankFile As String
    Private GroupTimer As New Timer()
    Private TimeOutTimer As New Timer()
    Private PauseTimer As New Timer()
    Private ExitTimer As New Timer()
    Public bScriptRunning As Boolean = False
    Public bScriptPaused As Boolean = False
    Public bScriptNoShow As Boolean = False
    Public bScriptVerbose As Boolean = False
    Public ScriptSearchMode As Globals.SearchModes = Globals.SearchModes.SM_SIMPLE
    Private bScriptSilent As Boolean = False
    Private bScriptLogging As Boolean = False
    Private bInLoop As Boolean = False
    Private ParamQueue() As String
    Private QueueIndex As Short
    Private QueueStart As Short
    Private QueueValue As String

    ' Const for running Scripts
    '
    Public Const sScrGroup As String = "GROUP"
    Public Const sScrResLimit As String = "RESULTLIMIT"
    Public Const sScrPvdLimit As String = "PROVIDERLIMIT"
    Public Const sScrNoShow As String = "NOSHOW"
    Public Const sScrVerbose As String = "VERBOSE"
    Public Const sScrOpen As String = "OPEN"
    Public Const sScrSearch As String = "SEARCH"
    Public Const sScrAdvanced As String = "ADVANCED"
    Public Const sScrPrint As String = "PRINT"
    Public Const sScrExport As String = "EXPORT"
    Public Const sScrRank As String = "RANK"
    Public Const sScrExportRank As String = "EXPORTRANK"
    Public Const sScrPrintRank As String = "PRINTRANK"
    Public Const sUploadRank As String = "UPLOAD"
    Public Const sScrLoop As String = "LOOP"
    Public Const sScrEndLoop As String = "ENDLOOP"
    Public Const sScrPause As String = "PAUSE"
    Public Const sScrExec As String = "EXEC"
    Public Const sScrExecWait As String = "EXECWAIT"
    Public Const sScrLog As String = "LOG"
    Public Const sScrLogWrite As String = "LOGWRITE"

    ' Invalid META chars and their codes
    '
    Private Const BadChars As String = "% <>#{}|\^~[]`;/?:@=&$"
    ''' <summary>
    ''' Each code is the escape for the character at the same position in BadChars. Keep both lists
    ''' the same length and in the same order, with "%" first.
    ''' </summary>
    Private GoodChars() As String = {"%25", "%20", "%3C", "%3E", "%23", "%7B", "%7D", _
            "%7C", "%5C", "%5E", "%7E", "%5B", "%5D", "%60", "%3B", "%2F", _
            "%3F", "%3A", "%40", "%3D", "%26", "%24"}

    ''' <summary>
    ''' Wires the four module timers to their tick handlers. GroupTimer spaces browser launches by
    ''' BrowserLaunchDelay.
    ''' </summary>
    Public Sub InitScripting()

        Try

            ' Set up one Timer used for SEARCH

            GroupTimer.Enabled = False
            GroupTimer.Interval = BrowserLaunchDelay
            ' TimeOutTimer counts one tick a second for each active provider, against TimeOutLimit.
            TimeOutTimer.Interval = 1000
            ExitTimer.Enabled = False
            ' This is the five-second gap between the end of a command-mode script and the
            ' application ending; see ExitTimerTick.
            ExitTimer.Interval = 5000

            ' Connect Events
            '
            AddHandler GroupTimer.Tick, AddressOf GroupTimerTick

            ' Handlers are added each time this runs, so it must be called only once. A second
            ' call would run every tick handler twice per tick.
            AddHandler TimeOutTimer.Tick, AddressOf TimeOutTimerTick

            AddHandler PauseTimer.Tick, AddressOf PauseTimerTick

            AddHandler ExitTimer.Tick, AddressOf ExitTimerTick


        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Public Sub StartScript(ByVal Script As String, ByVal ScriptName As String)

        Dim CRLF As String = ControlChars.CrLf

        Try

            CurrentScriptName = ScriptName

            ' Replace each CRLF with LF
            '
            Script = Script.Replace(CRLF, Chr(10))

            ' Now split into lines
            '
            CurrentScript = Script.Split(Chr(10))

            ScriptIndex = 0
            bInLoop = False
            bScriptRunning = True
            bScriptPaused = False
            bScriptNoShow = False           ' Script execution is not a NOSHOW situation
            bScriptVerbose = False          ' Script execution is not VERBOSE

            ' Show the Script Monitor form unless Silent option was used
            '
            If bScriptSilent = False Then

                frmScriptMonitor.txtScript.Clear()
                frmScriptMonitor.Show()

            End If

            ' Start running the Script
            ' 
            RunScript()

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Runs lines from ScriptIndex until the end of the script or until a step pauses. It clears
    ''' bScriptPaused first, so calling it is what resumes a paused script.
    ''' </summary>
    Public Sub RunScript()
        ' Note - bScriptRunning should remain True until all steps have been executed and no state change has occurred (ie 'navigate' executing while waiting for async doc completed)
        Dim ScriptStep As String

        Try

            bScriptPaused = False

            Do While (ScriptIndex <= UBound(CurrentScript) And bScriptPaused = False)
                ScriptStep = CurrentScript(ScriptIndex)
                ScriptIndex += 1
                RunScriptStep(ScriptStep)
            Loop

            ' End of Script
            '
            If ScriptIndex > UBound(CurrentScript) Then

                ' Reached once the index is past the last line. The log is closed here and, in
                ' command mode, the exit timer is started.
                bScriptRunning = False
                Monitor("Script execution complete" & ControlChars.CrLf)

                ' Close Log File, if needed (Data should be saved during writes)
                '
                If bScriptLogging = True Then
                    swLog.Close()
                    swLog.Dispose()
                    bScriptLogging = False
                End If

                ' If running in command mode, exit
                '
                If CommandMode = True Then
                    ' The application ends on the ExitTimer tick five seconds later, not here, so
                    ' pending work such as saving files can finish first.
                    ExitTimer.Start()
                End If


            End If
            
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Runs one line. Text from the first apostrophe on is a comment and is dropped, even inside a
    ''' value, so a search term cannot contain an apostrophe. Blank and comment lines do nothing.
    ''' The verb is matched without regard to case, and unknown verbs are ignored.
    ''' </summary>
    Public Sub RunScriptStep(ByVal ScriptStep As String)
        Dim ScriptWord() As String

        Try

            StripTrailingComment(ScriptStep, True)
            ScriptWord = ParsedStep(ScriptStep)

            ' ScriptWord is used to pick the verb and for one-word values. Most verbs read their
            ' parameters again from ScriptStep, which keeps repeated spaces inside a value.
            If ScriptWord IsNot Nothing AndAlso UBound(ScriptWord) > -1 Then

                ' See what this step wants done
                '
                Select Case UCase(ScriptWord(0))

                    Case sScrGroup

                        Monitor(SetProviderGroup(LineParamValue(ScriptStep)))

                    Case sScrResLimit

                        Monitor(SetResultLimit(SingleParamValue(ScriptWord)))

                    Case sScrPvdLimit

                        Monitor(SetProviderLimit(SingleParamValue(ScriptWord)))

                    Case sScrNoShow

                        Monitor(SetNoShow())

                    Case sScrVerbose

                        Monitor(SetVerbose())

                    Case sScrOpen

                        Monitor(OpenSearch(LineParamValue(ScriptStep)))

                    Case sScrSearch

                        Monitor(SimpleSearch(LineParamValue(ScriptStep)))

                    Case sScrAdvanced

                        Monitor(AdvancedSearch(LineParamValue(ScriptStep)))

                    Case sScrExport

                        Monitor(Export(ScriptStep))

                    Case sScrPrint

                        Monitor(Print(ScriptStep))

                    Case sScrRank

                        Monitor(GetRanks(LineParamValue(ScriptStep)))

                    Case sScrExportRank

                        Monitor(ExportRanks(ScriptStep))

                    Case sScrPrintRank

                        Monitor(PrintRanks(ScriptStep))

                    Case sUploadRank

                        Monitor(UploadRanks(ScriptStep))

                    Case sScrLoop

                        Monitor(StartQueue(LineParamValue(ScriptStep)))

                    Case sScrEndLoop

                        NextQueueMember()

                    Case sScrPause

                        Monitor(SetPauseTimer(SingleParamValue(ScriptWord)))

                    Case sScrExec

                        Monitor(ExecuteProgram(LineParamValue(ScriptStep), False))

                    Case sScrExecWait

                        Monitor(ExecuteProgram(LineParamValue(ScriptStep), True))

                    Case sScrLog

                        Monitor(SetLog(LineParamValue(ScriptStep)))

                    Case sScrLogWrite

                        ScriptWriteLogEntry(LineParamValue(ScriptStep))

                End Select

            End If

        Catch ex As Exception
            LogError(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Appends a message to the monitor window, as a new timestamped line unless StayOnLine is
    ''' True. The log file gets the message without the timestamp.
    ''' </summary>
    Public Sub Monitor(ByVal Message As String, Optional ByVal StayOnLine As Boolean = False)

        Try
            With frmScriptMonitor.txtScript

                If StayOnLine = False Then
                    .Text &= "[" & Date.Now & "] "
                End If

                .Text = .Text & Message

                If StayOnLine = False Then
                    .Text &= ControlChars.CrLf
                End If

                ' Moving the caret to the end and scrolling keeps the newest line in view.
                .SelectionStart = Len(.Text) - 1
                .SelectionLength = 0
                .ScrollToCaret()
                .Refresh()
                .Focus()


            End With

            ' Write Log entries here
            '
            If bScriptLogging = True Then
                ScriptWriteLogEntry(Message)
            End If

        Catch ex As Exception
            LogError(ex)
        End Try


    End Sub

    Private Function SetProviderGroup(ByVal GroupName As String)

        Try

            ScriptGroup = FindProviderGroup(GroupName)

            If Not ScriptGroup Is Nothing Then
                Return "Provider Group set to " & GroupName
            Else
                Return "Invalid Provider Group: " & GroupName
            End If


        Catch ex As Exception
            LogError(ex)
        End Try

        Return "Execution error in SetProviderGroup"

    End Function

    Private Function SetProviderLimit(ByVal Limit As String) As Object

        ' Set the Provider Limit

        Try

            If IsNumeric(Limit) Then
                ResultLimitProvider = Val(Limit)
                Return "Provider Limit set to " & Limit
            Else
                Return "Invalid Provider Limit: " & Limit
            End If


        Catch ex As Exception
            LogError(ex)
        End Try

        Return "Execution error in SetProviderLimit"

    End Function

    Private Function SetResultLimit(ByVal Limit As String) As Object

        ' Set the Result Limit

        Try
            If IsNumeric(Limit) Then
                ResultLimitTotal = Val(Limit)
                Return "Result Limit set to " & Limit
            Else
                Return "Invalid Result Limit: " & Limit
            End If


        Catch ex As Exception
            LogError(ex)
        End Try

        Return "Execution error in SetResultLimit"

    End Function

    Private Function SetNoShow() As Object

        ' Turn NoShow mode on for Script execution

        Try

            bScriptNoShow = True

            Return "NoShow Mode enabled"

        Catch ex As Exception
            LogError(ex)
        End Try

        Return "Execution error in SetNoShow"

    End Function

    Private Function SetVerbose() As Object

        Try

            ' VERBOSE toggles rather than sets, so a second VERBOSE line turns it off again.
            bScriptVerbose = Not bScriptVerbose

            If bScriptVerbose Then
                Return "Verbose Mode enabled"
            Else
                Return "Verbose Mode disabled"
            End If

        Catch ex As Exception
            LogError(ex)
        End Try

        Return "Execution error in SetVerbose"

    End Function

#Region "SEARCH"

    ''' <summary>
    ''' Loads a saved search from "&lt;sSearchesPath&gt;&lt;name&gt;.xml". Inside a LOOP the current
    ''' loop value is the name, and the parameter on the line is ignored. It makes the saved
    ''' search's provider group the script group, its results the ones EXPORT, PRINT and RANK read
    ''' and, for advanced searches, copies its parameters, but it does not start a search.
    ''' </summary>
    Private Function OpenSearch(ByVal ParamLine As String) As String

        Dim SearchName As String = ""
        Dim sKey As String

        Try

            ' First, clear all the fields and results of the current search
            '
            StopScriptSearch()

            If bInLoop Then
                SearchName = QueueValue
            Else
                SearchName = ParamLine
            End If

            CurrentSearchEntry.Clear()

            ' Read search 
            '
            ReadSearchEntry(sSearchesPath & SearchName & ".xml", CurrentSearchEntry)

            ' Success?

            If CurrentSearchEntry Is Nothing Then
                Return "Failed to load Search: " & SearchName
            End If

            With CurrentSearchEntry

                ' Only simple and advanced saved searches can be run from a script; FORM and MATIC
                ' searches are refused.
                If .SearchMode = SearchModes.SM_FORM Or .SearchMode = SearchModes.SM_MATIC Then
                    Return "Invalid Search type loaded: " & SearchName
                End If

                ' Make the selected Provider Group active
                '
                ScriptGroup = FindProviderGroup(.ProviderGroup)

                ' Point the result views at the loaded results, which EXPORT and PRINT read
                '
                If .Meta Then MakeDataViews(.MetaResults)

                ' Use Search Term to initialize the search results; the values are copied into
                ' AdvancedParams, the collection UrlLib was given at Init
                '
                If .SearchMode = SearchModes.SM_ADVANCED Then
                    AdvancedParams.Clear()
                    For Each sKey In AdvancedParamKeys
                        AdvancedParams.Add(.AdvancedParams(sKey), sKey)
                    Next
                End If

            End With

            Return "Search loaded: " & SearchName

        Catch ex As Exception

            LogError(ex)

        End Try

        Return "Execution error in OpenSearch"

    End Function

    ''' <summary>
    ''' Starts a simple search of the script group for the line's target or, inside a LOOP, for the
    ''' current loop value. It returns at once; browsers are launched later, one per GroupTimer
    ''' tick.
    ''' </summary>
    Private Function SimpleSearch(ByVal ParamLine As String) As String

        Dim i As Short
        Dim SearchTarget As String = ""
        Dim PageLimit As Short
        Dim pgeProvider As ProviderGroupEntry
        Dim pgeActive As ProviderGroupEntry
        Dim prvProvider As Provider

        Try

            ' First, clear all the fields and results of the current search
            '
            StopScriptSearch()

            ' Then set the Script Search Mode
            '
            ScriptSearchMode = SearchModes.SM_SIMPLE

            ' Now set the Target
            '
            If bInLoop Then
                SearchTarget = QueueValue
            Else
                SearchTarget = ParamLine
            End If

            If ScriptGroup Is Nothing Then
                Return "Cannot Search - no Search Group"
            End If

            ' In VB a trimmed blank string compares equal to Nothing, so whitespace-only targets
            ' are refused here.
            If Trim(SearchTarget) = Nothing Then
                Return "Cannot Search (Simple) - no Search Target"
            End If

            ' Pause Globals.ScriptRunning, so it does not cycle until after the first providers have completed their first page, 
            ' thus spreading the search out over several available browsers
            '
            bScriptPaused = True

            ' Clear the active Group of old Providers, and reset the search data (without clearing old results yet)
            '
            ActiveGroup.Providers.Clear()
            ' bScriptPaused was set only after every check passed, so a refused search does not
            ' stall the script. From here RunScript stops after this step until it is resumed.
            ActiveGroup.Completed = 0
            CurrentGroup = ScriptGroup

            ' Reset the active search
            '
            CurrentSearchEntry.Init(GroupIsMeta(ScriptGroup), ScriptGroup.Name, SearchTarget)

            Debug.WriteLine("In SimpleSearch, current Target is " & CurrentSearchEntry.SearchTarget)

            ' Initialize the Data Set for the Results (if there is one)
            '
            If GroupIsMeta(ScriptGroup) Then
                MakeDataViews(CurrentSearchEntry.MetaResults)
            End If

            ' Fix URLs for all the providers based on the current search
            '
            For Each pgeProvider In ScriptGroup.Providers
                prvProvider = FindProvider(pgeProvider.ProviderName)
                ' URLs are rebuilt and counters reset for every provider in the group, including
                ' those beyond the ones queued below.
                pgeProvider.URL = PrepURL(prvProvider.StartURL, SearchTarget, prvProvider)
                InitProvider(prvProvider)
            Next

            ' Now, set up the first BrowserLimit providers for a search
            '
            PageLimit = Min(ScriptGroup.Providers.Count, BrowserLimit)

            ' Only the first Min(provider count, BrowserLimit) providers are queued; 7 providers
            ' with a BrowserLimit of 4 queue providers 1 to 4. Collection indexes start at 1.
            ' Entries are keyed by provider name, so a group listing the same provider twice makes
            ' Add throw, and the step reports an execution error.
            For i = 1 To PageLimit

                ' Set some info in the ProviderGroupEntry
                '
                pgeProvider = ScriptGroup.Providers(i)
                pgeActive = New ProviderGroupEntry(pgeProvider.ProviderName, pgeProvider.URL)

                ' Add it to the Pending Group list for the timer to loop on
                '
                PendingGroup.Providers.Add(pgeActive, pgeActive.ProviderName)

            Next

            ' Activate the timer FIRST to launch the first pending provider after timeout
            ' AND activate the TimeOut timer to launch future pending providers 
            '
            GroupTimer.Enabled = True
            TimeOutTimer.Enabled = True

            ' GroupTimer was enabled only after PendingGroup was filled, so its first tick finds
            ' the queue ready.
            Return "Starting Simple Search: Group = " & ScriptGroup.Name & ", Target = " & SearchTarget

        Catch ex As Exception

            LogError(ex)
            bScriptPaused = False

        End Try

        Return "Execution error in SimpleSearch"
    End Function

    ''' <summary>
    ''' Works like SimpleSearch, but needs a meta group and a target given as Name=Value pairs
    ''' separated by "|". Each provider's URL comes from aLib.AdvancedSearchURL rather than its
    ''' StartURL. The returned message shows ParamLine even when a loop value was used.
    ''' </summary>
    Private Function AdvancedSearch(ByVal ParamLine As String) As String

        Dim i As Short
        Dim PageLimit As Short
        Dim pgeProvider As ProviderGroupEntry
        Dim pgeActive As ProviderGroupEntry
        Dim g_prvProvider As Provider


        Try

            ' First, clear all the fields and results of the current search
            '
            StopScriptSearch()

            ' If there is no current Meta-Group, do nothing
            '
            If ScriptGroup Is Nothing Then
                Return "Cannot Search - no Search Group"
            End If

            ' Make sure the CurrentGroup IS a Meta-Group before Advanced Searching
            '
            If Not GroupIsMeta(ScriptGroup) Then
                Return "Cannot Search (Advanced) - current Group is not Meta"
            End If

            ' Then set the Script Search Mode
            '
            ScriptSearchMode = SearchModes.SM_ADVANCED

            ' Get the advanced search information from the Params
            '
            If bInLoop Then
                ReadAdvancedParams(QueueValue)
            Else
                ReadAdvancedParams(ParamLine)
            End If

            ' Check for empty Advanced Params (abort if so)
            '
            If AdvancedParams.Count = 0 Then
                ' ReadAdvancedParams drops malformed pairs and empty values, so a line with
                ' nothing left is refused here.
                Return "Cannot Search (Advanced) - no Search Target(s)"
            End If

            ' Pause Globals.ScriptRunning, so it does not cycle until after the first providers have completed their first page, 
            ' thus spreading the search out over several available browsers.  It will be set False by first page completion
            '
            bScriptPaused = True

            ' Clear the active Group of old Providers, and reset the search data (without clearing old results yet)
            '
            ActiveGroup.Providers.Clear()
            ActiveGroup.Completed = 0
            CurrentGroup = ScriptGroup

            ' Reset the active search
            '
            CurrentSearchEntry.Init(ScriptGroup.Name, AdvancedParams)

            ' Initialize the Data Set for the Results
            '
            MakeDataViews(CurrentSearchEntry.MetaResults)

            ' Fix URLs for all the providers based on the current search
            '
            For Each pgeProvider In ScriptGroup.Providers
                g_prvProvider = FindProvider(pgeProvider.ProviderName)
                pgeProvider.URL = aLib.AdvancedSearchURL(g_prvProvider.Name, 10)
                InitProvider(g_prvProvider)
            Next


            ' Now, init up to the first BrowserLimit providers for a search, they will be launched by the timer Tick method
            '
            PageLimit = Min(ScriptGroup.Providers.Count, BrowserLimit)

            For i = 1 To PageLimit

                ' Set some info in the ProviderGroupEntry
                '
                pgeProvider = ScriptGroup.Providers(i)
                pgeActive = New ProviderGroupEntry(pgeProvider.ProviderName, pgeProvider.URL)

                ' Add it to the Pending Group list for the timer to loop on
                '
                PendingGroup.Providers.Add(pgeActive, pgeActive.ProviderName)

            Next


            ' Activate the timer FIRST to launch the first pending provider after timeout
            ' AND activate the TimeOut timer to launch future pending providers 
            '
            GroupTimer.Enabled = True
            TimeOutTimer.Enabled = True

            Return "Starting Advanced Search: Group = " & ScriptGroup.Name & ", Target = " & ParamLine

        Catch ex As Exception

            LogError(ex)
            bScriptPaused = False

        End Try

        Return "Execution error in AdvancedSearch"

    End Function

#End Region


    Public Function Export(ByVal Line As String) As String

        Dim PrintHeader As Boolean = False
        Dim Append As Boolean = False

        Dim ResultView As ResultViews = ResultViews.RV_TEXT
        Dim Action As String = "Exported Results: "

        Dim i As Short
        Dim FileName As String
        Dim Target As String
        Dim Param As String
        Dim HeaderParam As String
        Dim Provider As String
        Dim Format As String

        Try

            ' Check for valid search results first
            '
            If CurrentSearchEntry Is Nothing OrElse CurrentSearchEntry.MetaResults Is Nothing Then
                Return "No search results to export"
            End If

            ' First get the optional parameter (ADS/TEXT)
            '
            i = InStr(Line, " ")

            ' Words up to the format are cut on single spaces, so two spaces in a row there give
            ' an empty word. Only the provider and the file name are trimmed.
            If i = 0 Then
                Return "No parameters found"
            Else
                Line = Microsoft.VisualBasic.Right(Line, Len(Line) - i)
            End If

            i = InStr(Line, " ")

            If i = 0 Then
                Return "Parameters missing"
            Else
                Param = Microsoft.VisualBasic.Left(Line, i - 1)
            End If

            If UCase(Param) = "ADS" Then
                ResultView = ResultViews.RV_ADS
            End If

            ' Strip Line of added Param
            '
            Line = Microsoft.VisualBasic.Right(Line, Len(Line) - i)

            ' Add ADS param to Action
            '
            Action &= Param & ", "

            i = InStr(Line, " ")

            If i = 0 Then
                Return "Parameters missing"
            Else
                HeaderParam = Microsoft.VisualBasic.Left(Line, i - 1)
            End If

            If UCase(HeaderParam) = "HEADER" Then
                PrintHeader = True
            End If

            Line = Microsoft.VisualBasic.Right(Line, Len(Line) - i)

            ' Add Header param to Action
            '
            Action &= HeaderParam & ", "

            i = InStr(Line, " ")

            If i = 0 Then
                Return "Parameters missing"

            Else
                Format = Microsoft.VisualBasic.Left(Line, i - 1)
            End If

            Action &= Format

            ' Check for append indicator
            '
            If Microsoft.VisualBasic.Right(Format, 1) = "+" Then
                Format = Microsoft.VisualBasic.Left(Format, Len(Format) - 1)
                Append = True
                Action &= " (Append), "
            Else
                Action &= ", "
            End If

            ' Get Provider next
            '
            Line = Trim(Microsoft.VisualBasic.Right(Line, Len(Line) - i))

            i = InStr(Line, " ")

            If i = 0 Then
                Return "Parameters missing"

            Else
                Provider = Microsoft.VisualBasic.Left(Line, i - 1)
            End If

            If UCase(Provider) = "ALL" Then Provider = "All Providers"

            ' Strip Line of added Param
            '
            Line = Trim(Microsoft.VisualBasic.Right(Line, Len(Line) - i))

            ' Add Provider to Action
            '
            Action &= Provider & ", "


            ' Now the File Name
            '
            If Line = Nothing Then
                Return "File Name missing"
            Else
                FileName = Line
            End If

            If bInLoop = True Then
                ' Inside a LOOP, "#" in the file name becomes the 1-based loop position, so each
                ' value can write its own file.
                FileName = QueueFileName(FileName)
            End If

            ' The file name is kept in sResultFile for $EXPORT in later EXEC lines.
            Action &= FileName

            ' Now save it away for the script to use
            '
            sResultFile = FileName

            Target = UCase(Format)

            If Target = "CSV" Then
                ExportResultssCSV(ResultView, FileName, Provider, PrintHeader, Append)

            ElseIf Target = "TEXT" Then
                ExportResultsText(ResultView, FileName, Provider, CurrentSearchEntry.ToString(), CurrentSearchEntry.SearchTarget(), PrintHeader, Append)

            ElseIf Target = "XML" Then
                ' XML export takes no append flag, so a trailing "+" changes nothing for XML.
                ExportResultsXML(ResultView, FileName, Provider, CurrentSearchEntry.ToString(), CurrentSearchEntry.SearchTarget(), PrintHeader)
            End If

            Return Action

        Catch ex As Exception

            LogError(ex)

        End Try

        Return "Execution Error - " & Action

    End Function

    ''' <summary>
    ''' Expects "PRINT &lt;view&gt; &lt;header&gt; &lt;provider&gt;", where the provider is the rest
    ''' of the line and "ALL" means all providers.
    ''' </summary>
    Private Function Print(ByVal Line As String) As String

        Dim PrintHeader As Boolean = False

        Dim ResultView As ResultViews = ResultViews.RV_TEXT
        Dim Action As String = "Printed Results: "

        Dim i As Short
        Dim Param As String
        Dim Provider As String
        Dim Format As String

        Try

            ' Check for valid search results first
            '
            If CurrentSearchEntry Is Nothing OrElse CurrentSearchEntry.MetaResults Is Nothing Then
                Return "No search results to print"
            End If

            ' First get the optional parameter (ADS/TEXT)
            '
            i = InStr(Line, " ")

            If i = 0 Then
                Return "No parameters found"
            Else
                Line = Microsoft.VisualBasic.Right(Line, Len(Line) - i)
            End If

            i = InStr(Line, " ")

            If i = 0 Then
                Return "Parameters missing"
            Else
                Format = Microsoft.VisualBasic.Left(Line, i - 1)
            End If

            If UCase(Format) = "ADS" Then
                ResultView = ResultViews.RV_ADS
            End If

            ' Strip Line of added Param
            '
            Line = Microsoft.VisualBasic.Right(Line, Len(Line) - i)

            ' Add ADS param to Action
            '
            Action &= Format & ", "

            i = InStr(Line, " ")

            If i = 0 Then
                Return "Parameters missing"
            Else
                Param = Microsoft.VisualBasic.Left(Line, i - 1)
            End If

            If UCase(Param) = "HEADER" Then
                PrintHeader = True
            End If

            ' Strip Line of added Param
            '
            Line = Trim(Microsoft.VisualBasic.Right(Line, Len(Line) - i))

            ' Add Header param to Action
            '
            Action &= Param & ", "

            ' Now the Provider
            '
            If Line = Nothing Then
                Return "Provider missing"
            Else
                Provider = Line
            End If

            If UCase(Provider) = "ALL" Then Provider = "All Providers"

            ' Add Provider to Action
            '
            Action &= Provider & ", "

            PrintResults(ResultView, Provider, CurrentSearchEntry.ToString(), CurrentSearchEntry.SearchTarget(), PrintHeader)

            Return Action

        Catch ex As Exception

            LogError(ex)

        End Try

        Return "Execution Error - " & Action

    End Function

#Region "RANK"

    Private Function GetRanks(ByVal URL As String) As String

        Try

            If URL = Nothing Then
                Return "No URL found for ranking"
            ElseIf CurrentSearchEntry Is Nothing OrElse CurrentSearchEntry.MetaResults Is Nothing Then
                Return "No Search Results found for ranking"
            End If

            ' The URL is kept for the later rank steps and for $RANKURL in UPLOAD and EXEC.
            ' ScriptRanks is replaced by the new result.
            ScriptRankURL = URL

            Debug.WriteLine("In GetRanks, current Target is " & CurrentSearchEntry.SearchTarget)

            ScriptRanks = FindRanks(CurrentSearchEntry, ScriptRankURL)

            Return "Found Ranks for " & ScriptRankURL

        Catch ex As Exception
            LogError(ex)
        End Try

        Return "Execution Error in GetRanks"
    End Function

    Public Function ExportRanks(ByVal Line As String) As String
        Dim PrintHeader As Boolean = False
        Dim PrintFirst As Boolean = False
        Dim Append As Boolean = False
        Dim Action As String = "Exported Ranks: "

        Dim i As Short
        Dim FileName As String
        Dim Format As String
        Dim Param As String

        Try

            ' Check for valid search results first
            '
            If CurrentSearchEntry Is Nothing OrElse CurrentSearchEntry.MetaResults Is Nothing Then
                Return "No Search Results to Rank"
            End If

            ' First get the optional parameters (FIRST, HEADER, APPEND)
            '
            i = InStr(Line, " ")

            If i = 0 Then
                Return "No parameters found"
            Else
                Line = Microsoft.VisualBasic.Right(Line, Len(Line) - i)
            End If

            i = InStr(Line, " ")

            If i = 0 Then
                Return "Parameters missing"
            Else
                Param = Microsoft.VisualBasic.Left(Line, i - 1)
            End If

            If UCase(Param) = "FIRST" Then
                PrintFirst = True
            End If

            Line = Microsoft.VisualBasic.Right(Line, Len(Line) - i)

            ' Add First param to Action

            Action &= Param & ", "


            i = InStr(Line, " ")

            If i = 0 Then
                Return "Parameters missing"
            Else
                Param = Microsoft.VisualBasic.Left(Line, i - 1)

            End If

            If UCase(Param) = "HEADER" Then
                PrintHeader = True
            End If

            Line = Trim(Microsoft.VisualBasic.Right(Line, Len(Line) - i))

            ' Add Header param to Action

            Action &= Param & ", "


            i = InStr(Line, " ")

            If i = 0 Then
                Return "Parameters missing"
            Else
                Format = Microsoft.VisualBasic.Left(Line, i - 1)

            End If

            If Microsoft.VisualBasic.Right(Format, 1) = "+" Then
                Format = Microsoft.VisualBasic.Left(Format, Len(Format) - 1)
                Append = True

            End If

            Line = Microsoft.VisualBasic.Right(Line, Len(Line) - i)

            ' Add Format param to Action

            Action &= Format & ", "


            If Line = Nothing Then
                Return "File name missing"
            Else
                FileName = Line
            End If

            If bInLoop Then
                FileName = QueueFileName(FileName)
            End If

            Action &= FileName

            ' Kept for $EXPORTRANK in later EXEC lines.
            sRankFile = FileName

            ' Now call MetaRank to Print or Export the results
            '
            Debug.WriteLine("In ExportRanks, current Target is " & CurrentSearchEntry.SearchTarget)

            Select Case UCase(Format)

                Case "CSV"
                    ExportRanksCSV(ScriptRanks, FileName, PrintHeader, PrintFirst, Append)

                Case "TEXT"
                    ExportRanksText(ScriptRanks, FileName, CurrentSearchEntry.ToString(), CurrentSearchEntry.SearchTarget(), ScriptRankURL, PrintHeader, PrintFirst, Append)

                Case "XML"
                    ExportRanksXML(ScriptRanks, FileName, CurrentSearchEntry.ToString(), CurrentSearchEntry.SearchTarget(), ScriptRankURL, PrintHeader, PrintFirst)

            End Select


            Return Action

        Catch ex As Exception

            LogError(ex)

        End Try

        Return "Execution Error - " & Action

    End Function

    ''' <summary>
    ''' Expects "PRINTRANK &lt;first&gt; &lt;header&gt;", where the header word is the rest of the
    ''' line. A previous RANK must have found at least one rank.
    ''' </summary>
    Public Function PrintRanks(ByVal Line As String) As String
        Dim PrintHeader As Boolean = False
        Dim PrintFirst As Boolean = False
        Dim Action As String = "Printed Ranks: "

        Dim i As Short
        Dim Format As String
        Dim Param As String

        Try

            ' Check for valid search results first
            '
            If CurrentSearchEntry Is Nothing OrElse CurrentSearchEntry.MetaResults Is Nothing Then
                Return "No Search Results to Rank"

            ElseIf ScriptRanks.Count = 0 Then
                Return "No Ranks found to print"
            End If

            ' First get the optional parameters (FIRST, HEADER)
            '
            i = InStr(Line, " ")

            If i = 0 Then
                Return "No parameters found"
            Else
                Line = Microsoft.VisualBasic.Right(Line, Len(Line) - i)
            End If

            i = InStr(Line, " ")

            If i = 0 Then
                Return "Parameters missing"
            Else
                Param = Microsoft.VisualBasic.Left(Line, i - 1)
            End If

            If UCase(Param) = "FIRST" Then
                PrintFirst = True
            End If

            Line = Trim(Microsoft.VisualBasic.Right(Line, Len(Line) - i))

            ' Add First param to Action
            '
            Action &= Param & ", "

            If Line = Nothing Then
                Return "Parameters missing"
            Else
                Format = Line
            End If

            If UCase(Format) = "HEADER" Then
                PrintHeader = True
            End If

            ' Add Header param to Action
            '
            Action &= Format

            ' Now call MetaRank to Print or Export the results
            '
            PrintRanksCollection(ScriptRanks, CurrentSearchEntry.ToString(), CurrentSearchEntry.SearchTarget(), ScriptRankURL, PrintHeader, PrintFirst)

            Return Action

        Catch ex As Exception

            LogError(ex)

        End Try

        Return "Execution Error - " & Action

    End Function

    ''' <summary>
    ''' Expects "UPLOAD &lt;first&gt; &lt;url&gt;". The URL may contain $LIMIT, $TARGET, $TARGETESC
    ''' and $RANKURL in any letter case; these are filled in before the ranks are sent.
    ''' </summary>
    Public Function UploadRanks(ByVal Line As String) As String
        Dim PrintFirst As Boolean = False
        Dim Action As String = "Uploaded Ranks: "

        Dim i As Short
        Dim Param As String
        Dim URL As String
        Dim NoShows As Collection

        Try

            ' Check for valid search results first
            '
            If CurrentSearchEntry Is Nothing OrElse CurrentSearchEntry.MetaResults Is Nothing Then
                Return "No Search Results to Rank"
            End If

            ' First get the optional parameter (FIRST)
            '
            i = InStr(Line, " ")

            If i = 0 Then
                Return "No parameters found"
            Else
                Line = Microsoft.VisualBasic.Right(Line, Len(Line) - i)
            End If

            i = InStr(Line, " ")

            If i = 0 Then
                Return "Parameters missing"
            Else
                Param = Microsoft.VisualBasic.Left(Line, i - 1)
            End If

            If UCase(Param) = "FIRST" Then
                PrintFirst = True
            End If

            Line = Microsoft.VisualBasic.Right(Line, Len(Line) - i)

            ' Add First param to Action
            '
            Action &= Param & ", "

            ' Now the URL
            '
            If Line = Nothing Then
                Return "URL missing"
            Else
                URL = Line
            End If

            ' Fix up the target to save as part of the URL
            '

            ' First, verify that the ReplaceStrings needed are present

            PrepReplace(URL, "$LIMIT")
            ' As in ExecuteProgram, placeholders are normalised to upper case so the
            ' case-sensitive Replace calls below find them.
            PrepReplace(URL, "$TARGET")
            PrepReplace(URL, "$TARGETESC")
            PrepReplace(URL, "$RANKURL")


            URL = URL.Replace("$LIMIT", ResultLimitProvider.ToString)
            ' $TARGETESC must be replaced before $TARGET, since $TARGET is its prefix. The other
            ' order would leave "ESC" behind the plain target.
            URL = URL.Replace("$TARGETESC", EscapeChars(CurrentSearchEntry.SearchTarget()))
            URL = URL.Replace("$TARGET", CurrentSearchEntry.SearchTarget)
            URL = URL.Replace("$RANKURL", ScriptRankURL)

            Action &= URL

            NoShows = FindNoShows(CurrentSearchEntry)

            ' Now send the Ranks to the URL
            '
            SendURLRankData(ScriptRanks, URL, PrintFirst, NoShows)
            Return Action

        Catch ex As Exception
            LogError(ex)
        End Try

        Return "Execution Error - " & Action

    End Function

#End Region

#Region "LOOP"

    Private Function StartQueue(ByVal QueueLine As String) As String

        Dim i As Short
        Dim ValueFile As IO.StreamReader
        Dim ValueLine As String

        Try

            ' There is only one set of loop variables, so a LOOP inside a loop is refused.
            If bInLoop Then
                Return "Cannot start Loop, already in one"
            End If

            ' Clear any old values just for safety
            '
            QueueLine = Trim(QueueLine)

            If Not ParamQueue Is Nothing Then
                Array.Clear(ParamQueue, 0, UBound(ParamQueue))
            End If

            ' First, see if it is a Filename format
            '
            If Microsoft.VisualBasic.Left(QueueLine, 1) = "@" Then

                ' Attempt to read a file with a value on each line
                '
                QueueLine = Microsoft.VisualBasic.Right(QueueLine, Len(QueueLine) - 1)

                If Dir(QueueLine) = Nothing Then
                    Return "Loop values file not found: " & QueueLine
                End If

                ValueFile = New IO.StreamReader(QueueLine)
                i = 0

                Do While Not ValueFile.EndOfStream
                    ValueLine = Trim(ValueFile.ReadLine)
                    If ValueLine <> Nothing Then
                        ReDim Preserve ParamQueue(i)
                        ParamQueue(i) = ValueLine
                        i += 1
                    End If

                Loop


                ValueFile.Close()
                ValueFile.Dispose()
                ValueFile = Nothing

            Else

                ' Get Delimited Values on a single line as the Queue values
                ' use ';' as the delimiter
                '
                ParamQueue = QueueLine.Split(CChar(";"))

            End If

            ' Did we get any values from either of the preceeding two methods
            '
            If UBound(ParamQueue) = -1 Then
                Return "No Targets for Loop"
            End If

            ' Set up looping variables and start the loop
            '
            bInLoop = True
            ' ScriptIndex already points at the line after LOOP, which is where each pass
            ' restarts.
            QueueStart = ScriptIndex
            QueueIndex = 0
            QueueValue = ParamQueue(0)
            LoopStart = ScriptIndex

            Return "Starting Loop: " & UBound(ParamQueue) + 1 & " values found"

        Catch ex As Exception

            LogError(ex)

        End Try

        Return "Execution Error in StartQueue"

    End Function

    ''' <summary>
    ''' Runs at ENDLOOP. It moves to the next value and jumps back to the first line after LOOP.
    ''' After the last value it clears bInLoop, so the script continues past ENDLOOP. With values
    ''' "a;b;c" the body runs three times.
    ''' </summary>
    Private Sub NextQueueMember()

        Try
            If ParamQueue IsNot Nothing AndAlso QueueIndex < UBound(ParamQueue) Then

                QueueIndex += 1
                QueueValue = ParamQueue(QueueIndex)
                ScriptIndex = LoopStart

            Else

                ' ENDLOOP outside a loop also lands here and only clears bInLoop.
                bInLoop = False

            End If

        Catch ex As Exception
            LogError(ex)

        End Try

    End Sub

#End Region

#Region "TIMERS"

    ''' <summary>
    ''' Seconds may be fractional: "1.5" gives an Interval of 1500 ms. bScriptPaused stops RunScript
    ''' after this step, and PauseTimerTick resumes it.
    ''' </summary>
    Private Function SetPauseTimer(ByVal Seconds As String) As String
        Try

            If Seconds <> Nothing AndAlso IsNumeric(Seconds) Then

                ' Pause the current Script

                bScriptPaused = True
                PauseTimer.Interval = 1000.0F * CSng(Seconds)
                PauseTimer.Enabled = True

                Return "Pausing: " & Seconds & " seconds"

            Else

                Return "Invalid Pause time period: " & Seconds

            End If


        Catch ex As Exception
            LogError(ex)

        End Try

        Return "Execution Error in SetPauseTimer"

    End Function

    Private Sub PauseTimerTick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            ' Disabled first so each pause fires only once.
            PauseTimer.Enabled = False
            RunScript()

        Catch ex As Exception
            LogError(ex)
        End Try


    End Sub

    Private Sub ExitTimerTick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' To allow the Exit to cleanup, in particular save files
        '
        Try

            ' Disabled before End so the tick cannot fire again. End stops the whole process at
            ' once.
            ExitTimer.Enabled = False

            End

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

#Region "EXEC"

    ''' <summary>
    ''' Runs the program named at the start of the line, in double quotes if its path holds spaces,
    ''' followed by optional parameters. For example, a quoted path "C:\Tools\x y.exe" followed by
    ''' -a gives the path C:\Tools\x y.exe and the parameters -a.
    ''' </summary>
    Private Function ExecuteProgram(ByVal ProgLine As String, ByVal Wait As Boolean) As String

        Dim Param As String = ""
        Dim i, j As Short
        Dim ProgName, ShortProg As String

        Try

            ' Program line should be a valid program file path and name, optionally followed by optional parameters
            '
            ' Resolve the Program name first
            '
            i = InStr(ProgLine, Chr(34))


            If i <> 0 Then

                ' Program Name is wrapped in Quotes
                '
                j = InStr(i + 1, ProgLine, Chr(34))

                If j = 0 Then
                    Return "Error in Program line, end quote missing"
                End If

                ' ProgName is the path without quotes; it is checked and started. ShortProg keeps
                ' the quotes for the messages.
                ProgName = Trim(Mid(ProgLine, i + 1, j - i - 1))
                ShortProg = Trim(Mid(ProgLine, i, j - i + 1))


                ' Set parameteres

                Param = Trim(Microsoft.VisualBasic.Right(ProgLine, Len(ProgLine) - j))

            Else

                ' No Quotes, look for space to delimit the Program
                '
                i = InStr(ProgLine, " ")

                If i = 0 Then


                    ' Without quotes the program name ends at the first space, so an unquoted path
                    ' cannot contain spaces.
                    ShortProg = Trim(ProgLine)

                Else

                    ShortProg = Microsoft.VisualBasic.Left(ProgLine, i - 1)

                    ' Set parameteres
                    '
                    Param = Microsoft.VisualBasic.Right(ProgLine, Len(ProgLine) - i)

                End If

                ProgName = ShortProg
            End If


            ' Check that the Program exists
            '
            If (Dir(ProgName) = Nothing) And (Dir(ProgName & ".exe") = Nothing) Then
                ' The program is accepted if it exists as given or with ".exe" appended.
                Return "Unable to find requested program: " & ProgName
            End If

            ' Substitute parameters
            '
            If Param <> Nothing Then
                ' String.Replace is case sensitive, so each placeholder is first rewritten to its
                ' exact upper-case spelling. This lets a script write "$target" or "$Target".
                PrepReplace(Param, "$EXPORTRANK")
                PrepReplace(Param, "$EXPORT")
                PrepReplace(Param, "$LIMIT")
                PrepReplace(Param, "$TARGET")
                PrepReplace(Param, "$TARGETESC")
                PrepReplace(Param, "$RANKURL")

                ' $EXPORTRANK is replaced before $EXPORT, and $TARGETESC before $TARGET, because
                ' each shorter name is a prefix of the longer one. In the other order
                ' "$EXPORTRANK" would become the result file name followed by "RANK". File names
                ' are wrapped in quotes so a path with spaces stays one argument.
                Param = Param.Replace("$EXPORTRANK", QtWrap(sRankFile))
                Param = Param.Replace("$EXPORT", QtWrap(sResultFile))
                Param = Param.Replace("$LIMIT", ResultLimitProvider.ToString)
                Param = Param.Replace("$TARGETESC", EscapeChars(CurrentSearchEntry.SearchTarget()))
                Param = Param.Replace("$TARGET", CurrentSearchEntry.SearchTarget)
                Param = Param.Replace("$RANKURL", ScriptRankURL)
            End If

            ' Run the program
            '
            If Wait Then
                ' ShellandWait blocks the calling thread until the program exits, so the script
                ' and the monitor window wait with it.
                ShellandWait(ProgName, Param)
                Return "Executed (wait) " & ShortProg & " with parameters: " & Param
            Else
                Process.Start(ProgName, Param)
                Return "Executing (no wait) " & ShortProg & " with parameters: " & Param
            End If

        Catch ex As Exception

            LogError(ex)

        End Try

        Return "Execution Error in ExecuteProgram"

    End Function

    ''' <summary>
    ''' Rewrites every case-insensitive occurrence of TargetString in MainString to the exact
    ''' spelling of TargetString, so a later case-sensitive Replace finds it. For example, with
    ''' TargetString "$LIMIT", "n=$limit" becomes "n=$LIMIT".
    ''' </summary>
    Private Sub PrepReplace(ByRef MainString As String, ByVal TargetString As String)

        Dim MainCount, TargetCount, MainLength As Short
        Dim Segment As String

        ' This Sub ensures that the exact string "TargetString" is present in MainString,
        ' even though the possibly differing in case (matching is case independent using VB InStr Text flag). 
        ' This enables proper replacement by exact case match in calling routine
        '
        MainLength = Len(MainString)

        ' MainLength is taken once before the loop. The replacements only change letter case, so
        ' the string keeps its length.
        For MainCount = 1 To MainLength
            TargetCount = InStr(MainCount, MainString, TargetString, CompareMethod.Text)

            If TargetCount <> Nothing Then

                ' Found a case independent match, replace it with the exactly matching TargetString
                '
                Segment = Mid(MainString, TargetCount, Len(TargetString))   ' Get the first encountered instance of non case sensitive match
                ' Replace changes every occurrence with this exact spelling at once, not only the
                ' one just found. Other spellings are handled by later passes of the loop.
                MainString = MainString.Replace(Segment, TargetString)  ' Replace case independent match with case sensitive match
                MainCount = MainCount + Len(TargetString)   ' No need to check same segment close up again after replacement

            End If

        Next

    End Sub

    Private Function QtWrap(ByVal Target As String) As String
        Try
            Return Chr(34) & Target & Chr(34)

        Catch ex As Exception
            LogError(ex)
        End Try

        Return Target
    End Function

    Public Sub ShellandWait(ByVal ProcessPath As String, ByVal Arguments As String)
        Try

            Dim objProcess As New Process()
            objProcess.StartInfo.FileName = ProcessPath
            objProcess.StartInfo.Arguments = Arguments
            objProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            objProcess.Start()
            objProcess.WaitForExit()
            objProcess.Close()

        Catch ex As Exception

            LogError(ex)

        End Try

    End Sub

#End Region

#Region "LOG"

    ''' <summary>
    ''' Opens File for appending, so each run adds to an existing log. Only one log can be open; it
    ''' is closed when the script ends.
    ''' </summary>
    Private Function SetLog(ByVal File As String) As String

        Dim Action As String = "Exported Results: "

        Try

            If bScriptLogging = True Then

                ' Return error if the file is already opened (can only have one at a time)
                '
                Return "Log File is already opened."

            End If

            ' Open the Log File in Append mode
            '
            swLog = New IO.StreamWriter(File, True)
            ' Each line reaches the file at once, so what was logged stays when Stop ends the program.
            swLog.AutoFlush = True

            ' Write a line into the file indicating that it has now been opened
            '
            swLog.WriteLine(ControlChars.CrLf & "Log opened at " & CStr(Date.Now()) & " for Script: " & CurrentScriptName & ControlChars.CrLf)

            ' Set the flag to indicate it is opened
            '
            bScriptLogging = True


            Return "Log File: " & File & " opened"


        Catch ex As Exception
            LogError(ex)
            ' If opening the file or the first write fails, logging stays off.
            bScriptLogging = False

        End Try

        Return "Execution Error in SetLog"
    End Function

    Private Sub ScriptWriteLogEntry(ByVal Message As String)
        ' Write a Log file message - This Sub belongs in the Scripting Module
        '
        Try

            If bScriptLogging = True Then

                swLog.WriteLine(Message)

            End If

        Catch ex As Exception

            LogError(ex)

        End Try


    End Sub

#End Region

#Region "Advanced SEARCH parameters"

    ''' <summary>
    ''' Parses "Name=Value|Name=Value" into AdvancedParams, keyed by name. For
    ''' "title=cat|x|site=|title=dog" only title=cat is kept: "x" has no "=", "site=" has no value,
    ''' and the second "title" is a duplicate, so the first one wins. When any pair is kept, the
    ''' twelve keys of AdvancedParamKeys not given are added with empty values.
    ''' </summary>
    Private Sub ReadAdvancedParams(ByVal ParamLine As String)

        Dim i As Short
        Dim sPair As String
        Dim sPairs() As String
        Dim sName As String
        Dim sValue As String

        Try

            ' First clear the Advnced Params
            '
            AdvancedParams.Clear()

            ' Trim the ParamLine (vertical bars are the delimiters between Name=Value pairs)
            '
            ParamLine = Trim(ParamLine)

            If ParamLine <> Nothing Then

                sPairs = ParamLine.Split(CChar("|"))

                For Each sPair In sPairs

                    i = InStr(sPair, "=")

                    ' i MUST be >1 then Length otherwise '=' is last char or not there
                    '
                    If i > 1 And i < Len(sPair) Then

                        ' The name is taken as written and only the value is trimmed. Collection
                        ' keys ignore case, so "Title" and "title" count as duplicates.
                        sName = Microsoft.VisualBasic.Left(sPair, i - 1)
                        sValue = Trim(Microsoft.VisualBasic.Right(sPair, Len(sPair) - i))

                        ' Make sure no nulls or duplicate Names reach the Collection here
                        '
                        If sValue <> Nothing And Not AdvancedParams.Contains(sName) Then AdvancedParams.Add(sValue, sName)
                    End If

                Next

                ' UrlLib's builders read all twelve keys, so the ones not given are added empty
                '
                If AdvancedParams.Count > 0 Then
                    For Each sName In AdvancedParamKeys
                        If Not AdvancedParams.Contains(sName) Then AdvancedParams.Add("", sName)
                    Next
                End If

            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

    Private Function FindProvider(ByVal ProviderName As String) As Provider

        Try

            If ProviderName <> Nothing Then

                ' Built-in providers are checked first, so a user provider sharing a built-in
                ' provider's name is never returned. Unknown or empty names give Nothing.
                If BaseProviders.Contains(ProviderName) Then
                    Return CType(BaseProviders(ProviderName), Provider)
                ElseIf MyProviders.Contains(ProviderName) Then
                    Return CType(MyProviders(ProviderName), Provider)

                End If

            End If

        Catch ex As Exception
            LogError(ex)
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Clears the per-search state so a provider reused from an earlier search starts at zero and
    ''' not killed.
    ''' </summary>
    Private Sub InitProvider(ByRef Provider As Provider)

        Try

            With Provider
                .Killed = False
                .NavPaused = False
                .CurrentCount = 0
                .Percent = 0
                .TickCount = 0
                .Caret = 0
                .TopLine = 0
            End With

        Catch ex As Exception

            LogError(ex)

        End Try

    End Sub
#Region "SEARCH-specific stuff from SelvaDorview"
    ''' <summary>
    ''' Launches at most one pending provider per tick, spacing launches by BrowserLaunchDelay.
    ''' While BusyCount is at BusyLimit, the head of PendingGroup waits and is tried again on the
    ''' next tick. The timer turns itself off once the queue is empty.
    ''' </summary>
    Private Sub GroupTimerTick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim pgeLaunch As ProviderGroupEntry
        Dim Busy As Short

        ' Called initially when the first Timer fires, then continues via the TimeOut timer Ticking
        '
        Try

            ' If PendingGroup is empty, then everything has been launched
            '
            If PendingGroup.Providers.Count = 0 Then
                GroupTimer.Enabled = False
                If bScriptVerbose Then Monitor("All browsers launched")
                Exit Sub
            End If

            pgeLaunch = CType(PendingGroup.Providers(1), ProviderGroupEntry)

            Busy = BusyCount()

            If Busy < BusyLimit Then

                ' Get the next provider and launch it as a browser instance
                '
                ActiveGroup.Providers.Add(pgeLaunch, pgeLaunch.ProviderName)
                ' The entry moves to ActiveGroup before its browser is assigned and navigated, so
                ' BusyCount and the timeout tick see it from now on.
                PendingGroup.Providers.Remove(1)
                AssignBrowser(pgeLaunch)
                If bScriptVerbose Then Monitor("Initial browser launch for " & pgeLaunch.ProviderName & ", " & PendingGroup.Providers.Count & " still pending")
                pgeLaunch.Browser.Navigate(pgeLaunch.URL)

            Else

                Debug.WriteLine("GroupTimer: Internal Launch delayed for " & PendingGroup.Providers(1).ProviderName)

            End If


        Catch ex As Exception

            LogError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Counts ticks for each active provider that is not killed. A provider whose count exceeds
    ''' TimeOutLimit, that is reaches TimeOutLimit + 1, is passed to WrapUpDoc.
    ''' </summary>
    Private Sub TimeOutTimerTick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Provides tickcount ala GroupTimer above to recover from DocumentCompleted events that get "stuck"
        '
        Dim pgeProvider As ProviderGroupEntry
        Dim prvProvider As Provider

        Try

            For Each pgeProvider In ActiveGroup.Providers

                ' Don't check against killed providers here
                '
                prvProvider = FindProvider(pgeProvider.ProviderName)

                If Not prvProvider Is Nothing AndAlso prvProvider.Killed = False Then
                    prvProvider.TickCount += 1

                    If prvProvider.TickCount > TimeOutLimit Then
                        If bScriptVerbose Then Monitor("++++++++++++ Provider " & prvProvider.Name & " exceeded TimeOut, ending")
                        WrapUpDoc(prvProvider)
                    End If
                End If

            Next

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Gives the entry a browser: the first available one in BrowserPool, or a new one while the
    ''' pool is below BrowserLimit. An entry that already has a browser is left alone. If the pool
    ''' is full and none is available, no browser is assigned.
    ''' </summary>
    Private Sub AssignBrowser(ByVal pgeActive As ProviderGroupEntry)

        Dim bfeBrowser As BrowserEntry
        Dim bfeSource As ProviderGroupEntry = Nothing
        Dim bfeTarget As BrowserEntry = Nothing

        Try

            If pgeActive.Browser Is Nothing Then
                For Each bfeBrowser In BrowserPool

                    If bfeBrowser.Available Then

                        ' Create a copy of this available Browser to use, then set the Current Browser to This work copy
                        '
                        If bScriptVerbose Then Monitor("Assigning Available Browser for " & pgeActive.ProviderName)
                        Debug.WriteLine("Assigning Available Browser for " & pgeActive.ProviderName)

                        ' Dispose of the current Browser and the existing WebBrowser object
                        '
                        bfeBrowser.Browser.Dispose()
                        ' The pooled WebBrowser is replaced by a new instance rather than reused,
                        ' so each assignment starts from a new control carrying only the handlers
                        ' added in InitBrowser.
                        bfeBrowser.Browser = Nothing

                        ' Create a new WebBrowser object with the appropriate events for the copy
                        '
                        InitBrowser(bfeBrowser.Browser)

                        ' Assign a free browser instance to the armed DRE
                        '
                        ConnectBrowser(pgeActive, bfeBrowser)

                        Exit Sub

                    End If
                Next

                ' No available instances, so add one and assign it, if not at the Browser limit
                '
                If BrowserPool.Count < BrowserLimit Then
                    If bScriptVerbose Then Monitor("Assigning Added Browser for " & pgeActive.ProviderName & ", Pool Count is now " & BrowserPool.Count)
                    Debug.WriteLine("Assigning Added Browser for " & pgeActive.ProviderName & ", Pool Count is now " & BrowserPool.Count)

                    bfeTarget = New BrowserEntry()

                    InitBrowser(bfeTarget.Browser)

                    BrowserPool.Add(bfeTarget)

                    ' Assign the free browser instance to the armed DRE
                    ConnectBrowser(pgeActive, bfeTarget)

                End If

            End If

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the WebBrowser with script error dialogs suppressed and the DocumentCompleted and
    ''' NewWindow handlers attached. Browser is ByRef so the new instance is stored back into the
    ''' caller's variable.
    ''' </summary>
    Private Sub InitBrowser(ByRef Browser As WebBrowser)

        Try

            Browser = New WebBrowser
            Browser.ScriptErrorsSuppressed = True
            AddHandler Browser.DocumentCompleted, AddressOf BrowserDocumentCompleted
            AddHandler Browser.NewWindow, AddressOf BrowserNewWindow

        Catch ex As Exception

            LogError(ex)

        End Try

    End Sub

    Private Sub ConnectBrowser(ByRef pgeProvider As ProviderGroupEntry, ByRef beBrowser As BrowserEntry)

        Try

            beBrowser.Available = False
            beBrowser.Provider = pgeProvider.ProviderName

            pgeProvider.Browser = beBrowser.Browser
            ' The Tag carries the provider name on the browser itself.
            pgeProvider.Browser.Tag = CObj(pgeProvider.ProviderName)

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Counts active providers whose browser is still loading. If an error is caught, the function
    ''' returns 0.
    ''' </summary>
    Private Function BusyCount() As Short
        ' Return the count of busy instances
        '
        Dim Count As Short = 0
        Dim pgeProvider As ProviderGroupEntry

        Try

            For Each pgeProvider In ActiveGroup.Providers
                If BrowserBusy(pgeProvider) Then Count += 1
            Next

            Return Count

        Catch ex As Exception
            LogError(ex)
        End Try

    End Function

    ''' <summary>
    ''' A browser is busy in any ReadyState other than Complete or Uninitialized.
    ''' </summary>
    Private Function BrowserBusy(ByVal pgeActive As ProviderGroupEntry) As Boolean
        ' Attempt to cope with COM+ error when destroying the Browser control
        '
        Try

            ' If ReadyState is Complete or Uninitialized, the browser is not busy
            '
            If pgeActive.Browser.ReadyState <> WebBrowserReadyState.Complete And pgeActive.Browser.ReadyState <> WebBrowserReadyState.Uninitialized Then Return True
            Return False

        Catch ex As Exception
            If bScriptVerbose Then Monitor("Failed to get busy status for " & pgeActive.ProviderName)

            ' A browser whose state cannot be read counts as busy, which holds back further
            ' launches.
            Return True
        End Try


    End Function

    ''' <summary>
    ''' Ends the current search before a new one starts. It stops launches, empties the pending
    ''' queue, and stops and frees every pooled browser. It then marks each active provider killed,
    ''' stops its next-page timer, disposes its WebClient and empties ActiveGroup.
    ''' </summary>
    Public Sub StopScriptSearch()
        ' Called by Search to stop the Pending Providers in a Search
        '
        Dim prvProvider As Provider = Nothing
        Dim pgeActive As ProviderGroupEntry

        Try

            ' Kill any providers at least pending
            '
            GroupTimer.Enabled = False
            TimeOutTimer.Enabled = False
            PauseTimer.Enabled = False
            ' GroupTimer was stopped first so no launch happens from the queue while it is being
            ' cleared.
            PendingGroup.Providers.Clear()
            ResetBrowsers()

            If ActiveGroup IsNot Nothing Then
                For Each pgeActive In ActiveGroup.Providers

                    prvProvider = FindProvider(pgeActive.ProviderName)

                    If prvProvider IsNot Nothing Then

                        ' HAndle any providers with timers running
                        '
                        If prvProvider.NextPageTimer IsNot Nothing Then prvProvider.NextPageTimer.Stop()

                        ' Kill the WebClient if it is running
                        '
                        prvProvider.Killed = True
                        If prvProvider.WebClient IsNot Nothing Then
                            prvProvider.WebClient.Dispose()
                            prvProvider.WebClient = Nothing
                        End If

                    End If

                Next

                ' Clear the Active Providers and reset the counter
                '
                ActiveGroup.Providers.Clear()
                ActiveGroup.Completed = 0

            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Friend Sub ResetBrowsers()
        ' Called by Search to reset all browsers close any searchs in progress and make them available for new searchs
        '
        Dim b_fe As BrowserEntry

        Try

            For Each b_fe In BrowserPool
                b_fe.Browser.Stop()
                b_fe.Available = True
            Next


        Catch ex As Exception

            LogError(ex)

        End Try


    End Sub
#End Region

    Private Sub PrintFile(ByVal FileName As String)
        ' Print the contents of a file
        '
        Try
            Dim Reader As New IO.StreamReader(FileName)
            Dim Results As String = Reader.ReadToEnd()

            Reader.Close()
            Reader.Dispose()

            frmSelvaDor.PrintDoc(Results)

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#Region "Script Parsing and utilities"

    Private Function ParamValue(ByVal Words() As String, ByVal Index As Short, Optional ByVal DefaultValue As String = Nothing) As String
        ' For single paramters, only Index 1 valid and it has to return a single value
        ' For TWO or more Parameters, Index 0 is the Verb, 1 to N are the full set of params, so this logic works up to N = 10
        '
        Try

            If UBound(Words) < Index Then Return DefaultValue
            Return Words(Index)

        Catch ex As Exception
            LogError(ex)
        End Try

        Return DefaultValue

    End Function

    ''' <summary>
    ''' Rejoins words 1 to N with single spaces: {"PAUSE", "2"} gives "2" and {"GROUP", "My",
    ''' "Group"} gives "My Group". With only the verb present it returns DefaultValue.
    ''' </summary>
    Private Function SingleParamValue(ByVal Words() As String, Optional ByVal DefaultValue As String = Nothing) As String

        Dim i As Short
        Dim s_Result As String = ""

        Try

            ' Named such to highlight that it applies to VERBS with only ONE param, 
            ' they accept the full contents of ALL params (spaces are delimiters), skipping the space separators
            ' Essentially all cases of SOMETHING, like a pause number or a provider group are Single Param values
            '
            ' Check the validity of Words
            '
            If UBound(Words) < 1 Then
                Return DefaultValue
            End If

            ' Not adding a space on the first value, then always adding a space before each subsequent value
            '
            For i = 1 To UBound(Words)
                If i > 1 Then s_Result &= " "
                s_Result &= Words(i)
            Next

            Return s_Result

        Catch ex As Exception
            LogError(ex)
        End Try

        Return DefaultValue

    End Function

    ''' <summary>
    ''' Returns everything after the first space exactly as written; for example "SEARCH red  fox"
    ''' gives "red  fox". A line with no space, such as a bare verb, returns DefaultValue.
    ''' </summary>
    Private Function LineParamValue(ByVal Line As String, Optional ByVal DefaultValue As String = Nothing) As String
        ' For Single Parm verbs like GROUP and SEARCH, which can take a value with spaces, just returns rest of line after the first space
        '
        ' Get the substring from the first space to the end of the line
        '
        Dim Pos As String
        Dim Result As String

        Try

            Pos = InStr(Line, " ")

            If Pos = 0 Then Return DefaultValue

            ' Return rest of Line
            '
            Result = Microsoft.VisualBasic.Right(Line, (Len(Line) - Pos))

            Return Result

        Catch ex As Exception
            LogError(ex)
        End Try

        Return DefaultValue

    End Function

    ''' <summary>
    ''' Splits a line into words on single spaces. Returns Nothing for a line that is empty or
    ''' starts with an apostrophe, and on error.
    ''' </summary>
    Private Function ParsedStep(ByVal ScriptStep As String) As String()

        Dim Pos As Short

        Try

            Pos = InStr(ScriptStep, "'")

            If Pos <> Nothing Then

                ' Found a comment, ignore the line if this is the first char
                If Pos = 1 Then
                    Return Nothing
                End If

                ScriptStep = Trim(Microsoft.VisualBasic.Left(ScriptStep, Pos - 1))

            End If

            ' If the line is empty, return nothing
            If ScriptStep = Nothing Then
                Return Nothing
            End If

            ' First collapse any multi spaces
            '
            While InStr(ScriptStep, "  ") <> Nothing
                ' Each pass halves runs of spaces, so four spaces become two and then one. The
                ' loop ends with single spaces only, and Split yields no empty words.
                ScriptStep = ScriptStep.Replace("  ", " ")
            End While

            Return ScriptStep.Split(CChar(" "))


        Catch ex As Exception

            LogError(ex)

        End Try

    End Function

    ''' <summary>
    ''' Cuts the line at the first apostrophe and, by default, trims it. Line is ByRef, so the
    ''' caller's string is changed.
    ''' </summary>
    Private Sub StripTrailingComment(ByRef Line As String, Optional ByVal TrimLine As Boolean = True)

        Dim Pos As String

        Try

            Pos = InStr(Line, "'")

            If Pos <> 0 Then Line = Microsoft.VisualBasic.Left(Line, Pos - 1)

            If TrimLine Then Line = Trim(Line)

        Catch ex As Exception

            LogError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' "#" becomes the 1-based loop position, so "out#.csv" on the third value gives "out3.csv".
    ''' Names without "#" are returned unchanged, so every pass writes the same file.
    ''' </summary>
    Private Function QueueFileName(ByVal FileName As String) As String

        Try
            If InStr(FileName, "#") = Nothing Then
                Return FileName
            Else
                Return FileName.Replace("#", (QueueIndex + 1).ToString)
            End If


        Catch ex As Exception
            LogError(ex)
        End Try

        Return FileName

    End Function

    ''' <summary>
    ''' Percent-encodes the characters listed in BadChars; for example "a b&amp;c" gives
    ''' "a%20b%26c". All other characters are left as they are.
    ''' </summary>
    Private Function EscapeChars(ByVal Target As String) As String

        Dim ECTarget As String = Target
        Dim i As Short
        Dim Bad As String

        Try

            ' BadChars and GoodChars are matched by position: character i of BadChars becomes
            ' GoodChars(i - 1), so the two lists must change together. "%" stays first so the
            ' percent signs added by later codes are not escaped a second time. For example, "a
            ' b%" becomes "a b%25" and then "a%20b%25".
            For i = 1 To Len(BadChars)
                Bad = Mid$(BadChars, i, 1)
                If InStr(Target, Bad, CompareMethod.Text) Then ECTarget = ECTarget.Replace(Bad, GoodChars(i - 1))
            Next

            Return ECTarget

        Catch ex As Exception

            LogError(ex)

        End Try

        Return Target

    End Function

#End Region

End Module
