' Shared error handling for the library: LogError appends each exception, its inner-exception
' chain, a timestamp and an optional message to ParseErrs.txt under sAppPath. When bDisplayErrors
' is set, it first shows the single shared frmError through ShowErrorForm. The log writer is
' opened before the form is shown, so with a caller form the file stays open until the modal
' dialog closes. Min and Max are late-bound helpers that log the error and return Nothing when
' their arguments can't be compared.
Imports System.Windows.Forms
Imports System.IO

Module Globals

    ''' <summary>
    ''' Single shared instance; ShowErrorForm rebuilds it if it has been disposed.
    ''' </summary>
    Public ErrorForm As New frmError

    Public Const ErrorFile As String = "ParseErrs.txt"
    Public bDisplayErrors As Boolean = False

    'Search value limits (for performance)
    Public ResultLimitTotal As Short = 1000
    Public ResultLimitProvider As Short = 20

    Public Const DomainEnds As String = ".com.org.net.gov.mil"
    Public sAppPath As String
    Public Const sQt As String = Chr(34) 'quotation mark 

    'use me instead of functions in math
    Public Function Min(ByVal First As Object, ByVal Second As Object) As Object
        Try
            If First < Second Then
                Return First
            Else
                Return Second
            End If
        Catch ex As Exception
            LogError(ex)
            Return Nothing
        End Try
    End Function

    'use me instead of functions in math
    Public Function Max(ByVal First As Object, ByVal Second As Object) As Object
        Try
            If First > Second Then
                Return First
            Else
                Return Second
            End If
        Catch ex As Exception
            LogError(ex)
            Return Nothing
        End Try
    End Function

    Public Sub LogError(ByVal ex As System.Exception, Optional ByVal Msg As String = Nothing, _
                        Optional ByVal Caller As Form = Nothing)

        ' Opened outside the Try; OpenLogFile returns Nothing on failure, so the form can still be
        ' shown when no log can be written.
        Dim ofs As StreamWriter = OpenLogFile()

        Try

            If bDisplayErrors Then ShowErrorForm(ex, Msg, Caller)


            If ofs IsNot Nothing Then
                ofs.WriteLine("=======================================================================================")
                ofs.WriteLine(Date.Now.ToShortDateString & "    " & Date.Now.ToShortTimeString)
                WriteError(ofs, ex)
                ' VB treats Nothing and an empty string as equal here, so an empty Msg is skipped
                ' too.
                If Msg <> Nothing Then
                    ofs.WriteLine("Message: " & Msg)
                End If
                ofs.WriteLine("")
                ofs.Close()
            End If
        Catch
            Try
                If ofs IsNot Nothing Then ofs.Close()
            Catch
            End Try
        End Try

    End Sub

    Public Function ShowErrorForm(ByVal ex As System.Exception, Optional ByVal Msg As String = Nothing, _
                            Optional ByVal Caller As Form = Nothing) As System.Windows.Forms.DialogResult

        Try

            'recreate the error form if it was closed
            If ErrorForm.IsDisposed Then ErrorForm = New frmError

            With ErrorForm

                'Display error
                .txtError.Text = "The following error has occured:" & vbCrLf & ex.ToString
                If Msg <> Nothing Then
                    .txtError.Text &= vbCrLf & "Message: " & Msg
                End If

                ' Without a caller the form is modeless and its DialogResult is read at once; with
                ' a caller, ShowDialog blocks until the form is hidden, then the caller is brought
                ' to the front again.
                If Caller Is Nothing Then
                    .Show()
                Else
                    .ShowDialog(Caller)
                    Caller.BringToFront()
                End If

                Return .DialogResult

            End With

        Catch
            Exit Function
        End Try

    End Function


    Private Sub WriteError(ByVal strLog As StreamWriter, ByVal ex As Exception)
        With strLog

            .WriteLine(ex.ToString)
            If ex.InnerException IsNot Nothing Then
                strLog.WriteLine("-----------------------------------------------------------------------------------------")
                ' Recurses down the whole InnerException chain, separating each level with a
                ' dashed line.
                WriteError(strLog, ex.InnerException)
            End If

        End With
    End Sub

    Private Function OpenLogFile() As System.IO.StreamWriter

        'Creates and/or appends a text stream to the end of the log file

        Try
            ' Appends, creating the file if it is absent; sAppPath is joined with no separator, so
            ' it must end with one, and an unset sAppPath leaves a path relative to the working
            ' directory.
            Dim sWriter As New StreamWriter(sAppPath & ErrorFile, True)
            Return sWriter
        Catch ex As System.Exception
            Return Nothing
        End Try

    End Function

End Module
