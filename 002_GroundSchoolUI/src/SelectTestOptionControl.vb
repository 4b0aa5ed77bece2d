''' <summary>
''' Collects the study mode and test settings and writes them into
''' StateManager.PrepareState.TestOpt, creating that object when it is absent. The constructor sets
''' default selections for the question-count and grading combos, and then LoadOldConfig overwrites
''' them from any existing options. Returning to this step therefore shows the earlier choices.
''' Validate writes the radio buttons, the shuffle box and the grading combo back into the same
''' object, and it returns False only when quiz mode has no whole-number question count.
''' </summary>
Public Class SelectTestOptionControl
    Implements IPrepareUserControl

    Public Function Validate() As Boolean Implements IPrepareUserControl.Validate
        If StateManager.PrepareState.TestOpt Is Nothing Then
            StateManager.PrepareState.TestOpt = New TestOption
        End If

        ' When no mode button is checked, Mode keeps its earlier value.
        If rdLearning.Checked Then
            ' Each button's mode must match the one LoadOldConfig reads back.
            StateManager.PrepareState.TestOpt.Mode = TestMode.Learning
        ElseIf rdStudyAll.Checked Then
            StateManager.PrepareState.TestOpt.Mode = TestMode.StudyAll
        ElseIf rdStudyCont.Checked Then
            StateManager.PrepareState.TestOpt.Mode = TestMode.StudyCont
        ElseIf rdQuiz.Checked Then
            StateManager.PrepareState.TestOpt.Mode = TestMode.Quiz
            ' TotalQuestions is only written in quiz mode; other modes keep the earlier value.
            ' Text that is not a whole number keeps the user on this step.
            Dim totalQuestions As Integer
            ' For example, "25" parses to 25, while "" or "abc" fails. An early return skips the
            ' shuffle and grading writes below, although Mode has already been set to Quiz.
            If Not Integer.TryParse(cbTotalQuestion.Text, totalQuestions) Then
                MessageBox.Show("Please enter the number of questions for the quiz.")
                Return False
            End If
            StateManager.PrepareState.TestOpt.TotalQuestions = totalQuestions
        End If
        StateManager.PrepareState.TestOpt.IsShuffle = chkShuffle.Checked
        StateManager.PrepareState.TestOpt.WithOutFig = False
        ' Combo index 0 means grade immediately, and any other index stores False; LoadOldConfig
        ' maps the flag back to index 0 or 1.
        StateManager.PrepareState.TestOpt.GradeImediately = (Me.cmbGradeMode.SelectedIndex = 0)
        If Not Config.SuppressedMessages(SuppressiblePopupMessages.ConfirmBeforeGradingQuiz) _
        AndAlso LicenseManager.Registered = LicenseManager.RegisteredMode.registered Then
            Try
                Cursor.Current = Cursors.WaitCursor
            Catch ex As Exception
                debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
                Throw ex
            Finally
                Cursor.Current = Cursors.Default
            End Try
        End If
        Return True
    End Function

    Private Sub LoadOldConfig()
        Try
            ' With no saved options, the controls keep the defaults the constructor set.
            If Not StateManager.PrepareState.TestOpt Is Nothing Then
                If StateManager.PrepareState.TestOpt.Mode = TestMode.Learning Then
                    rdLearning.Checked = True
                ElseIf StateManager.PrepareState.TestOpt.Mode = TestMode.StudyAll Then
                    rdStudyAll.Checked = True
                ElseIf StateManager.PrepareState.TestOpt.Mode = TestMode.StudyCont Then
                    rdStudyCont.Checked = True
                ElseIf StateManager.PrepareState.TestOpt.Mode = TestMode.Quiz Then
                    rdQuiz.Checked = True
                    ' The question count is restored only for quiz mode, matching the only case in
                    ' which Validate writes it.
                    Me.cbTotalQuestion.Text = StateManager.PrepareState.TestOpt.TotalQuestions.ToString()
                End If

                chkShuffle.Checked = StateManager.PrepareState.TestOpt.IsShuffle
                chkWithoutFig.Checked = StateManager.PrepareState.TestOpt.WithOutFig
                If StateManager.PrepareState.TestOpt.GradeImediately Then
                    Me.cmbGradeMode.SelectedIndex = 0
                Else
                    Me.cmbGradeMode.SelectedIndex = 1
                End If
            End If
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            Throw ex
        End Try
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        cbTotalQuestion.SelectedIndex = 0
        ' Defaults are set before LoadOldConfig so that saved options can override them, while a
        ' fresh start keeps index 0 in both combos.
        cmbGradeMode.SelectedIndex = 0
        LoadOldConfig()
    End Sub

End Class
