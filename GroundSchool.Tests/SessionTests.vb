Imports System.Drawing
Imports System.Reflection
Imports GroundSchool.UI

''' <summary>
''' Drives whole sessions through the real forms: the PrepareTestForm wizard, TestForm in each test
''' mode, ResultForm and QuestionListForm. Private state is read through Bank's reflection helpers.
''' </summary>
Public Class SessionTests

    ''' <summary>
    ''' The answer radio buttons in panel order, which the tests index the same way as
    ''' Question.Answers.
    ''' </summary>
    Private Shared Function Choices(ByVal form As TestForm) As List(Of RadioButton)
        Return form.panAnswer.Controls.OfType(Of RadioButton)().ToList()
    End Function

    ''' <summary>
    ''' The wizard shows one step at a time, as the first child of panContent.
    ''' </summary>
    Private Shared Function WizardStep(ByVal wizard As PrepareTestForm) As Control
        Return wizard.panContent.Controls(0)
    End Function

    <Fact>
    Public Sub Wizard_StepsThroughChaptersOptionsAndTheUnregisteredWarning()
        ' No chapters are selected, so every chapter box starts clear.
        Bank.Options(TestMode.Learning)
        StateManager.PrepareState.TestOpt.SelectChapters = Nothing
        Dim wizard As New PrepareTestForm
        wizard.Show()
        Dim chapters As SelectStudyCatControl = CType(WizardStep(wizard), SelectStudyCatControl)
        ' Each chapter box is named by its ID and labelled with the chapter name.
        Assert.Equal({"Weather", "Navigation"}, chapters.panelCatList.Controls.Cast(Of CheckBox)().Select(Function(c) c.Text).ToArray())

        CType(chapters.panelCatList.Controls("1"), CheckBox).Checked = True
        wizard.b3_right.PerformClick()
        Dim options As SelectTestOptionControl = CType(WizardStep(wizard), SelectTestOptionControl)
        Assert.True(options.rdLearning.Checked)
        ' The defaults are Learning mode and grade mode index 1.
        Assert.Equal(1, options.cmbGradeMode.SelectedIndex)

        ' Leaving the options step writes the mode into PrepareState.TestOpt, and StudyAll leads
        ' to the unregistered-copy warning.
        options.rdStudyAll.Checked = True
        wizard.b3_right.PerformClick()
        Assert.IsType(Of UnregWarningControl)(WizardStep(wizard))
        Assert.Equal(TestMode.StudyAll, StateManager.PrepareState.TestOpt.Mode)

        ' Going back keeps the chosen mode on the options step.
        wizard.b3_left.PerformClick()
        Assert.True(CType(WizardStep(wizard), SelectTestOptionControl).rdStudyAll.Checked)
        wizard.b3_right.PerformClick()
        ' The warning step's Validate loads the session: for chapter 1, questions 20 and 40.
        Assert.True(CType(WizardStep(wizard), IPrepareUserControl).Validate())
        Assert.Equal({"c1q20", "c1q40"}, StateManager.TestState.QuestionList.Select(Function(q) q.QuestionText).OrderBy(Function(s) s).ToArray())

        ' Two steps back return to the chapters with chapter 1 still ticked.
        wizard.b3_left.PerformClick()
        wizard.b3_left.PerformClick()
        Assert.IsType(Of SelectStudyCatControl)(WizardStep(wizard))
        Assert.True(CType(CType(WizardStep(wizard), SelectStudyCatControl).panelCatList.Controls("1"), CheckBox).Checked)
        ' Back from the first step disposes the wizard with DialogResult.Abort.
        wizard.b3_left.PerformClick()
        Assert.True(wizard.IsDisposed)
        Assert.Equal(DialogResult.Abort, wizard.DialogResult)
    End Sub

    <Fact>
    Public Sub Options_AQuizLengthThatIsNotAWholeNumberKeepsTheWizardOnTheOptions()
        Bank.Options(TestMode.Learning, 1)
        Dim wizard As New PrepareTestForm
        wizard.Show()
        wizard.b3_right.PerformClick()
        Dim options As SelectTestOptionControl = CType(WizardStep(wizard), SelectTestOptionControl)
        options.rdQuiz.Checked = True
        ' 'ten' is not a whole number, so Next raises one message box, which ClosingEach closes,
        ' and the same options control stays shown.
        options.cbTotalQuestion.Text = "ten"
        Dim messages As Integer = Bank.ClosingEach(Function(f) f.GetType().Name.Contains("MessageBox"), Sub() wizard.b3_right.PerformClick())
        Assert.Equal(1, messages)
        Assert.False(wizard.IsDisposed)
        Assert.Same(options, WizardStep(wizard))
        ' '3' is accepted, stored as TotalQuestions, and the wizard moves on.
        options.cbTotalQuestion.Text = "3"
        wizard.b3_right.PerformClick()
        Assert.Equal(3, StateManager.PrepareState.TestOpt.TotalQuestions)
        Assert.IsType(Of UnregWarningControl)(WizardStep(wizard))
        wizard.Hide()
    End Sub

    <Fact>
    Public Sub Learning_ShowsEachQuestionWithinBounds()
        Bank.Load(TestMode.Learning, 1, 2)
        Dim form As New TestForm
        form.Show()
        ' Learning shows '#n of total'; back is off on the first question, and grading is off in
        ' this mode.
        Assert.Equal("#1 of 5", form.tl_qNumber.Text)
        Assert.Equal(20, Bank.Current(form).QuestionID)
        Assert.False(form.b3_left.Enabled)
        Assert.False(form.b3_grade.Enabled)
        Assert.True(form.picTestMode.Enabled)
        ' Five clicks are one more than needed, which shows the counter stops at #5 of 5 with
        ' right disabled.
        For i As Integer = 1 To 5
            form.b3_right.PerformClick()
        Next
        Assert.Equal("#5 of 5", form.tl_qNumber.Text)
        Assert.Equal(100, Bank.Current(form).QuestionID)
        Assert.False(form.b3_right.Enabled)
        form.b3_left.PerformClick()
        Assert.Equal("#4 of 5", form.tl_qNumber.Text)
        form.Hide()
    End Sub

    <Fact>
    Public Sub Study_RecordsAnswersShowsThemGradedAndReturnsFromTheResult()
        ' With GradeImediately, answered questions show as graded when they are revisited.
        Bank.Load(TestMode.StudyAll, 1, 2).GradeImediately = True
        Dim form As New TestForm
        form.Show()
        Assert.Equal("#1 of 5", form.tl_qNumber.Text)
        Dim first As Question = Bank.Current(form)
        ' Tapping a choice records it in SelectAnswerList at the question's index and moves
        ' straight on to the next question.
        Dim right As Integer = first.Answers.FindIndex(Function(a) a.IsCorrect)
        Bank.Tap(Choices(form)(right))
        Assert.Equal("#2 of 5", form.tl_qNumber.Text)
        Assert.Equal(first.Answers(right).AnswerID, StateManager.TestState.SelectAnswerList(0).AnswerID)
        ' A wrong choice is recorded too, with IsCorrect False.
        Dim wrong As Integer = Bank.Current(form).Answers.FindIndex(Function(a) Not a.IsCorrect)
        Bank.Tap(Choices(form)(wrong))
        Assert.False(StateManager.TestState.SelectAnswerList(1).IsCorrect)

        ' Going back shows the wrong-answer colour at #2, then the right-answer colour at #1.
        form.b3_left.PerformClick()
        Assert.Equal(Color.FromArgb(255, 169, 169), form.panDisabler.BackColor)
        form.b3_left.PerformClick()
        Assert.Equal(Color.FromArgb(161, 254, 184), form.panDisabler.BackColor)
        Assert.True(form.picTestMode.Enabled)
        ' On an answered question every choice is disabled, the chosen one is checked, and only
        ' the correct one is bold.
        Dim shown As List(Of RadioButton) = Choices(form)
        Assert.All(shown, Sub(rb) Assert.False(rb.Enabled))
        Assert.True(shown(right).Checked)
        Assert.True(shown(right).Font.Bold)
        Assert.Equal(1, shown.Where(Function(rb) rb.Font.Bold).Count())

        ' While grading is immediate, the list colours answered questions green or red by
        ' correctness and leaves unanswered ones white.
        Dim list As New QuestionListForm(False)
        Assert.Equal(5, list.lstQuestions.Items.Count)
        Assert.Equal({Color.Green, Color.Red, Color.White}, list.lstQuestions.Items.Cast(Of ListViewItem)().Take(3).Select(Function(i) i.BackColor).ToArray())
        ' With grading deferred, the answered question shows blue instead of red.
        StateManager.PrepareState.TestOpt.GradeImediately = False
        Dim ungraded As New QuestionListForm(False)
        Assert.Equal(Color.Blue, ungraded.lstQuestions.Items(1).BackColor)

        ' The last answer opens the result as a modal dialog, which a timer closes as the user does.
        form.b3_right.PerformClick()
        form.b3_right.PerformClick()
        Dim results As Integer = Bank.ClosingEach(Function(f) TypeOf f Is ResultForm,
                                                  Sub()
                                                      For i As Integer = 1 To 3
                                                          Bank.Tap(Choices(form)(0))
                                                      Next
                                                  End Sub)
        ' Exactly one result dialog opened, and the timer closed it; the test form stays open and
        ' every slot now holds an answer.
        Assert.Equal(1, results)
        Assert.False(form.IsDisposed)
        Assert.All(StateManager.TestState.SelectAnswerList, Sub(a) Assert.NotNull(a))
        ' After the result, back from #5 lands on #4.
        form.b3_left.PerformClick()
        Assert.Equal("#4 of 5", form.tl_qNumber.Text)
        form.Hide()
    End Sub

    <Fact>
    Public Sub Study_ShufflesAnswerChoicesOnlyWhenAsked()
        ' Chapter 1 answer IDs are QuestionID*10 plus 1 to 4, so AnswerID - QuestionID*10 + 200
        ' maps bank order to 201..204. For question 20, answer 201 maps to 201 - 200 + 200 = 201.
        Dim bankOrder As Integer() = {201, 202, 203, 204}
        For Each shuffle As Boolean In {False, True}
            Bank.Load(TestMode.StudyCont, 1).IsShuffle = shuffle
            Dim form As New TestForm
            form.Show()
            Dim orders As New HashSet(Of String)
            For i As Integer = 1 To 20
                ' Alternating left and right bounces between the first two questions, showing one
                ' of them again each time.
                If i Mod 2 = 0 Then form.b3_right.PerformClick() Else form.b3_left.PerformClick()
                Dim q As Question = Bank.Current(form)
                orders.Add(String.Join(",", q.Answers.Select(Function(a) a.AnswerID - q.QuestionID * 10 + 200)))
                ' The radio buttons follow the question's current answer order, shuffled or not.
                Assert.Equal(q.Answers.Select(Function(a) a.AnswerText), Choices(form).Select(Function(rb) rb.Text))
            Next
            ' Without shuffling only the bank order is ever seen; with it, at least two orders
            ' must appear in twenty showings.
            If shuffle Then Assert.True(orders.Count > 1) Else Assert.Equal({String.Join(",", bankOrder)}, orders.ToArray())
            form.Hide()
        Next
    End Sub

    <Fact>
    Public Sub Quiz_AsksAtMostTheChosenNumberOfQuestions()
        Dim opt As TestOption = Bank.Options(TestMode.Quiz, 1, 2)
        opt.TotalQuestions = 3
        StateManager.LoadTestData()
        Dim form As New TestForm
        form.Show()
        Assert.Equal(3, StateManager.TestState.QuestionList.Count)
        ' Quiz shows '#n' without the total, and grading is available.
        Assert.Equal("#1", form.tl_qNumber.Text)
        Assert.True(form.b3_grade.Enabled)
        form.Hide()
    End Sub

    <Fact>
    Public Sub Result_CountsAndScoresAgainstAllQuestions()
        ' Load builds a quiz with the default length, so TotalQuestions is raised to 5 and the
        ' data is reloaded.
        Bank.Load(TestMode.Quiz, 1, 2).TotalQuestions = 5
        StateManager.LoadTestData()
        Dim answers As List(Of Answer) = StateManager.TestState.SelectAnswerList
        ' Only three slots are answered; the other two stay Nothing and count as not answered.
        answers(0) = New Answer With {.IsCorrect = True}
        answers(1) = New Answer With {.IsCorrect = True}
        answers(2) = New Answer With {.IsCorrect = False}
        Dim result As New ResultForm
        Assert.Equal("Correct: 2", result.lblCorrect.Text)
        Assert.Equal("Incorrect: 1", result.lblIncorrect.Text)
        Assert.Equal("Not Answered: 2", result.lblNotAnswered.Text)
        ' The score is correct answers over all questions, not over answered ones: 2 of 5 is 40 %,
        ' where 2 of 3 would be 67 %.
        Assert.Equal("40%", result.lblResult.Text)
        result.Show()
        ' The question-list button closes the result with Retry.
        result.b3_qlist.PerformClick()
        Assert.Equal(DialogResult.Retry, result.DialogResult)
    End Sub

    <Fact>
    Public Sub QuestionList_ActivatingAnItemJumpsToThatQuestionAndTagsShowInGold()
        Bank.Load(TestMode.Learning, 1, 2)
        Dim form As New TestForm
        form.Show()
        ' Tagging the shown question 20 adds it to the favorites and to the options'
        ' FavoriteQuestionsList.
        Bank.Raise(form.cmdTag, "OnClick", EventArgs.Empty)
        Assert.True(Config.FavoriteQuestions(20))
        Assert.Equal({20}, StateManager.PrepareState.TestOpt.FavoriteQuestionsList.ToArray())

        Dim list As New QuestionListForm(False)
        ' Favorites show in gold in the list; the others do not.
        Assert.Equal(Color.FromArgb(255, 204, 51), list.lstQuestions.Items(0).ForeColor)
        Assert.NotEqual(Color.FromArgb(255, 204, 51), list.lstQuestions.Items(1).ForeColor)
        ' JumpToQuestion is private, so reflection binds it to the list's SelectItemHandler event.
        Dim jump As MethodInfo = GetType(TestForm).GetMethod("JumpToQuestion", BindingFlags.Instance Or BindingFlags.NonPublic)
        AddHandler list.SelectItemHandler, CType([Delegate].CreateDelegate(GetType(QuestionListForm.SelectItem), form, jump), QuestionListForm.SelectItem)
        list.Show()
        list.lstQuestions.Items(3).Selected = True
        ' Activating item 3 jumps to #4 of 5 and disposes the list.
        Bank.Raise(list.lstQuestions, "OnItemActivate", EventArgs.Empty)
        Assert.Equal("#4 of 5", form.tl_qNumber.Text)
        Assert.True(list.IsDisposed)

        ' Three steps back return to question 20, and tagging it again removes it from the
        ' favorites.
        form.b3_left.PerformClick()
        form.b3_left.PerformClick()
        form.b3_left.PerformClick()
        Bank.Raise(form.cmdTag, "OnClick", EventArgs.Empty)
        Assert.False(Config.FavoriteQuestions(20))
        form.Hide()
    End Sub

    <Fact>
    Public Sub SavedOptions_AreReadBackIntoTheWizardAtTheNextStart()
        Dim opt As TestOption = Bank.Options(TestMode.Quiz, 2)
        opt.TotalQuestions = 25
        opt.GradeImediately = False
        ' Both are set through the TriggerList views, so the values land in opt's lists before
        ' saving.
        Config.FavoriteQuestions(60) = True
        Config.SuppressedMessages(SuppressiblePopupMessages.TooMuchQuestions) = True
        Dim cfg As String = Path.Combine(Bank.Folder, "cfg.xml")
        StartupModule.SaveTestOption(cfg)

        ' The options and favorites are wiped, then the private ReadTestOption reloads the file
        ' and rebuilds both views.
        StateManager.PrepareState.TestOpt = New TestOption
        Config.FavoriteQuestions = Nothing
        GetType(StartupModule).GetMethod("ReadTestOption", BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, New Object() {cfg})

        Assert.True(Config.FavoriteQuestions(60))
        Assert.True(Config.SuppressedMessages(SuppressiblePopupMessages.TooMuchQuestions))
        ' A new options step fills its controls from the restored TestOption: Quiz, 25, and grade
        ' mode index 1.
        Dim options As New SelectTestOptionControl
        Assert.True(options.rdQuiz.Checked)
        Assert.Equal("25", options.cbTotalQuestion.Text)
        Assert.Equal(1, options.cmbGradeMode.SelectedIndex)
        Dim wizard As New PrepareTestForm
        ' The chapter step ticks only chapter 2, as saved.
        Dim chapters As New SelectStudyCatControl(wizard)
        Assert.False(CType(chapters.panelCatList.Controls("1"), CheckBox).Checked)
        Assert.True(CType(chapters.panelCatList.Controls("2"), CheckBox).Checked)
    End Sub
End Class
