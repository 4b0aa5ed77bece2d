''' <summary>
''' Warns that the selection holds Config.MaxNumberWarning questions or more. Proceed starts the
''' test straight after this step, so Validate loads the questions.
''' </summary>
Public Class QuestionNumberWarningControl
    Implements IPrepareUserControl

    Public Function Validate() As Boolean Implements IPrepareUserControl.Validate
        Try
            Cursor.Current = Cursors.WaitCursor
            If chkDontShow.Checked Then Config.SuppressedMessages(SuppressiblePopupMessages.TooMuchQuestions) = True
            StateManager.LoadTestData()
            Return True
        Catch ex As Exception
            ' Logged first, then rethrown so the caller still sees the failure.
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Label2.Text = String.Format("You have selected {0} or more questions. Loading them may take a while.", Config.MaxNumberWarning)
    End Sub
End Class
