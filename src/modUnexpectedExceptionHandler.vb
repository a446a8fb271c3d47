Module modUnexpectedExceptionHandler

    ' #################################################################################################################
    '                                        HandleException
    '
    '   Handles unexpeted exceptions caught by the programs. Displays the error in a message box and also logs any
    '   details of the error in a log file, which is intended for use by the developer(s) when debugging.
    '
    '   The user should be instucted to contact the developer in the event that a message box is displayed, so that
    '   the log file can be examined.
    '
    '   Use g_ExceptionLogFileName to set the log file. The log file is created if it does not exist.
    '
    '
    ' 21/02/2005    
    ' #################################################################################################################
    Public g_ExceptionLogFileName As String = System.AppDomain.CurrentDomain.BaseDirectory & "CBuilder.log"

    ''' <summary>
    ''' There is no Catch, so a failure here reaches the caller, and if the log cannot be written,
    ''' no message box appears.
    ''' </summary>
    Friend Sub HandleException(ByVal strModule As String, ByVal e As Exception)

        Try

            Dim strCaption As String
            Dim strMessage As String
            Dim strErrorText As String

            strMessage = "Timestamp: " & Now & _
                         vbCrLf & _
                         "Exception: " & e.Message & _
                         vbCrLf & _
                         "Module: " & strModule & _
                         vbCrLf & _
                         "Method: " & e.TargetSite.Name & _
                         vbCrLf

            Dim vrs As Version = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version
            strCaption = "Unexpected Exception. Version " & vrs.Major & "." & vrs.Minor & "." & Format(vrs.Revision, "0000")
            vrs = Nothing

            ' True appends to an existing log, or creates it if absent.
            Dim strmFile As New IO.StreamWriter(g_ExceptionLogFileName, True)

            ' Only the log gets the stack trace, while the message box shows the shorter text.
            strErrorText = strMessage & "Stack: " & e.StackTrace & vbCrLf

            strmFile.WriteLine(strErrorText)
            strmFile.Flush()
            strmFile.Close()

            MessageBox.Show(strMessage, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
        End Try

    End Sub

End Module
