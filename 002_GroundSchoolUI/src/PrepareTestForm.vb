''' <summary>
''' Runs a step-by-step setup before a test. Each step is a user control in panContent, chosen by
''' the private state value. Next calls Proceed, which has the current control validate itself.
''' Proceed then either moves to another state and reloads the panel, or opens the test through
''' mainForm. Registration, suppressed messages and the number of selected questions decide whether
''' the two warning steps appear, and errors are logged, reported and close the form.
''' </summary>
Public Class PrepareTestForm
    Private Sub cmdRestart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub PrepareTestForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        state = PrepareState.SelectStudy
        LoadControl()
    End Sub

    ''' <summary>
    ''' Removes and disposes the previous control before docking the new one to fill, with layout
    ''' suspended so the panel lays out once. After showing a message it returns Nothing if any step
    ''' fails.
    ''' </summary>
    Private Function LoadControl(ByVal newControl As UserControl) As UserControl

        Try
            Me.SuspendLayout()
            Me.panContent.Controls.Clear()
            If myControl IsNot Nothing Then
                myControl.Dispose()
            End If

            myControl = newControl
            Me.panContent.Controls.Add(myControl)
            myControl.Dock = DockStyle.Fill
            Me.ResumeLayout()
            Return myControl
        Catch exOOM As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(exOOM), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
            Return Nothing
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & GroundSchool.CommonFunctions.UnknownExceptionMessage(ex))
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Builds the control for the current state; SelectStudyCatControl and UnregWarningControl
    ''' receive this form instance. A state with no Case leaves the panel unchanged.
    ''' </summary>
    Private Sub LoadControl()

        debugLog.Add2Log("Loading control", "PTF")
        Try
            Cursor.Current = Cursors.WaitCursor
            debugLog.Add2Log("PTF", state.ToString)

            Select Case state
                Case PrepareState.SelectStudy
                    LoadControl(New SelectStudyCatControl(Me))
                Case PrepareState.SelectOpt
                    LoadControl(New SelectTestOptionControl())
                Case PrepareState.QuestionNumberWarning
                    LoadControl(New QuestionNumberWarningControl())

                Case PrepareState.UnregWarn
                    LoadControl(New UnregWarningControl(Me))
            End Select

            Cursor.Current = Cursors.Default
        Catch exOOM As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(exOOM), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
            Me.Close()
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & GroundSchool.CommonFunctions.UnknownExceptionMessage(ex))
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Values run 0 to 3 in step order, which Proceed and cmdBack_Click rely on when they add or
    ''' subtract one.
    ''' </summary>
    Private Enum PrepareState
        SelectStudy = 0
        SelectOpt = 1
        QuestionNumberWarning = 2
        UnregWarn = 3
    End Enum


    ''' <summary>
    ''' Must be assigned before the test is shown, since ShowTest calls through it.
    ''' </summary>
    Public mainForm As MainForm

    Private state As PrepareState

#Region "Proceed Functions"

    Public Sub Proceed()
        Try
            If myControl IsNot Nothing Then
                ' Every step control must implement IPrepareUserControl or the cast throws and the
                ' generic handler closes the form; a failed validation keeps the current step.
                If DirectCast(myControl, IPrepareUserControl).Validate = False Then Return
            End If

            If state = PrepareState.SelectOpt Then
                Dim totalNumOfQ As Integer = GetTotalSelectedQuestions()

                ' The size warning appears only to a registered copy, for 100 or more questions across
                ' more than one chapter, unless that warning has been suppressed.
                If Config.SuppressedMessages(SuppressiblePopupMessages.TooMuchQuestions) = False AndAlso LicenseManager.Registered = LicenseManager.RegisteredMode.Registered AndAlso totalNumOfQ >= Config.MaxNumberWarning AndAlso StateManager.PrepareState.TestOpt.SelectChapters.Count > 1 Then
                    state = PrepareState.QuestionNumberWarning
                    LoadControl()
                    Return
                Else
                    ' A copy that is not registered goes to the unregistered warning before the test
                    ' starts.
                    If LicenseManager.Registered <> LicenseManager.RegisteredMode.Registered Then
                        state = PrepareState.UnregWarn
                        LoadControl()
                        Return
                    Else
                        ' The copy is registered here, so the else branch runs only when the
                        ' message is not suppressed, the total is at or above the limit and no
                        ' chapter is selected; it opens the test without
                        ' StateManager.LoadTestData.
                        If Config.SuppressedMessages(SuppressiblePopupMessages.TooMuchQuestions) OrElse totalNumOfQ < Config.MaxNumberWarning OrElse StateManager.PrepareState.TestOpt.SelectChapters.Count = 1 Then
                            Cursor.Current = Cursors.WaitCursor
                            StateManager.LoadTestData()
                            ShowTest()
                        Else
                            ShowTest()
                        End If
                        Return
                    End If
                End If

            ElseIf state = PrepareState.QuestionNumberWarning Then
                ' Goes to the unregistered warning for an unregistered copy; otherwise it opens
                ' the test without calling LoadTestData here.
                If LicenseManager.Registered <> LicenseManager.RegisteredMode.Registered Then
                    state = PrepareState.UnregWarn
                    LoadControl()
                    Return
                Else
                    ShowTest()
                End If
            ElseIf state = PrepareState.UnregWarn Then
                ShowTest()

            Else
                ' Only SelectStudy reaches this branch, so 0 plus one gives SelectOpt (1).
                state = CType(state + 1, PrepareState)
                LoadControl()
            End If

        Catch exOOM As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(exOOM), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
            Me.Close()
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & GroundSchool.CommonFunctions.UnknownExceptionMessage(ex))
            Me.Close()
        End Try
    End Sub


    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b3_right.Click, picRight.Click, PictureBox3.Click
        Proceed()
    End Sub

#End Region
    Private myControl As UserControl = Nothing
    

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b3_left.Click, picLeft.Click
        ' From the unregistered warning, Back skips QuestionNumberWarning and returns to the
        ' options step when that warning is suppressed or the copy is unregistered. In other cases
        ' the state drops by one, and Back from the first step closes the form.
        If state = PrepareState.UnregWarn AndAlso (Config.SuppressedMessages(SuppressiblePopupMessages.TooMuchQuestions) OrElse LicenseManager.Registered <> LicenseManager.RegisteredMode.Registered) Then
            state = PrepareState.SelectOpt
            LoadControl()
        Else
            If state <> PrepareState.SelectStudy Then
                state = CType(state - 1, PrepareState)
                LoadControl()
            Else
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The form starts with DialogResult Abort, and only ShowTest replaces it with Yes, so Yes
    ''' marks that the test was opened.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.DialogResult = Windows.Forms.DialogResult.Abort
    End Sub

#Region "Misc functions"
    Private Function GetTotalSelectedQuestions() As Integer
        ' LastTest mode uses the stored total; otherwise questions are summed across the selected
        ' chapters, so chapters with 40 and 70 questions give 110.
        If StateManager.PrepareState.TestOpt.Mode = TestMode.LastTest Then Return StateManager.PrepareState.TestOpt.TotalQuestions

        Dim total As Integer = 0
        For Each chapter As GroundSchool.DAL.Chapter In StateManager.PrepareState.TestOpt.SelectChapters
            total += chapter.Questions.Count
        Next

        Return total
    End Function

    Private Sub ShowTest()
        mainForm.ShowTest()
        Cursor.Current = Cursors.Default
        ' Set after mainForm.ShowTest returns and before closing, so the caller sees Yes once this
        ' form is gone.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()

    End Sub
#End Region
End Class
