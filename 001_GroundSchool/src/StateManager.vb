' Holds the shared test settings and test data, and builds a test's question list. LoadTestData
' empties and recreates the image folder, then chooses a loader by TestOpt.Mode. The learning and
' study loaders add one placeholder Question for each question number in the selected chapters;
' the quiz loader does the same, then trims and shuffles the list. Each path ends by giving
' SelectAnswerList one empty slot per question. PrepareState.TestOpt must be set before
' LoadTestData is called, because every loader reads it.
Imports GroundSchool.CommonData
Imports GroundSchool.DAL

Public Class StateManager

    Public Class PrepareState

        Public Shared TestOpt As TestOption = Nothing
        Public Shared PercentSuccess As Integer = 70

    End Class

    Public Class TestState

        Public Shared QuestionList As List(Of Question) = Nothing
        ''' <summary>
        ''' InitAnswerListAndTagList gives this list the same length as QuestionList, with Nothing
        ''' in every slot.
        ''' </summary>
        Public Shared SelectAnswerList As List(Of Answer) = Nothing
        Public Shared ImageList As List(Of Image) = Nothing

    End Class

    Public Shared Sub LoadTestData()
        ClearImageFolder()

        ' StudyAll, StudyCont, Exam and LastTest all fall through to the study loader.
        If StateManager.PrepareState.TestOpt.Mode = TestMode.Learning Then
            LoadTestData4Learning()
        ElseIf StateManager.PrepareState.TestOpt.Mode = TestMode.Quiz Then
            LoadTestData4Quiz()
        Else
            LoadTestData4Study()
        End If

    End Sub

    Private Shared Sub LoadTestData4Learning()
        ' Unregistered users get only question numbers that are multiples of 20. For example, a
        ' chapter with questions 1 to 45 yields only 20 and 40.
        Dim IsRegistered As Boolean = LicenseManager.Registered = LicenseManager.RegisteredMode.Registered
        If Not StateManager.TestState.QuestionList Is Nothing Then
            StateManager.TestState.QuestionList.Clear()
            StateManager.TestState.QuestionList = Nothing
        End If

        If StateManager.TestState.QuestionList Is Nothing Then
            StateManager.TestState.QuestionList = New List(Of Question)
        End If

        Dim newQuestion As Question

        For Each curChapter As Chapter In StateManager.PrepareState.TestOpt.SelectChapters
            For Each item As Integer In curChapter.Questions
                If IsRegistered Then
                    newQuestion = New Question
                    newQuestion.QuestionID = item
                    ' Only a key such as "c3q40" (chapter 3, question 40) is stored, and
                    ' Explaination is marked "PRELOAD". The question's real content is not loaded
                    ' here.
                    newQuestion.QuestionText = String.Format("c{0}q{1}", curChapter.ID, item)
                    newQuestion.Explaination = "PRELOAD"
                    StateManager.TestState.QuestionList.Add(newQuestion)
                ElseIf item Mod 20 = 0 Then
                    newQuestion = New Question
                    newQuestion.QuestionID = item
                    newQuestion.QuestionText = String.Format("c{0}q{1}", curChapter.ID, item)
                    newQuestion.Explaination = "PRELOAD"
                    StateManager.TestState.QuestionList.Add(newQuestion)
                End If

            Next
        Next

        InitAnswerListAndTagList(TestState.QuestionList.Count)
    End Sub

    Private Shared Sub LoadTestData4Study()
        LoadTestData4Learning()
        Dim rand As New Random

        ' The study order is reshuffled on every load.
        ShuffleQuestion(StateManager.TestState.QuestionList, rand)
        ' Adding configuration possability
        If StateManager.PrepareState.TestOpt.IsShuffle Then
        End If
    End Sub

    Private Shared Sub LoadTestData4Quiz()
        Dim rand As New Random
        Dim totalCount As Integer
        Dim IsRegistered As Boolean = LicenseManager.Registered = LicenseManager.RegisteredMode.Registered

        If StateManager.TestState.QuestionList Is Nothing Then
            StateManager.TestState.QuestionList = New List(Of Question)
        Else
            StateManager.TestState.QuestionList.Clear()
        End If
        Dim newQuestion As Question

        For Each curChapter As Chapter In StateManager.PrepareState.TestOpt.SelectChapters
            For Each item As Integer In curChapter.Questions
                If IsRegistered Then
                    ' Changed to be the same as what is shown to user
                    newQuestion = New Question
                    newQuestion.QuestionID = item
                    newQuestion.QuestionText = String.Format("c{0}q{1}", curChapter.ID, item)
                    newQuestion.Explaination = "PRELOAD"
                    StateManager.TestState.QuestionList.Add(newQuestion)
                ElseIf item Mod 20 = 0 Then
                    newQuestion = New Question
                    newQuestion.QuestionID = item
                    newQuestion.QuestionText = String.Format("c{0}q{1}", curChapter.ID, item)
                    newQuestion.Explaination = "PRELOAD"
                    StateManager.TestState.QuestionList.Add(newQuestion)
                End If

            Next
        Next
        totalCount = TestState.QuestionList.Count
        ' Random questions are removed until the count equals TotalQuestions. For example, 50
        ' loaded with TotalQuestions 30 means 20 removals. If TotalQuestions is at least the
        ' count, nothing is removed.
        While totalCount > StateManager.PrepareState.TestOpt.TotalQuestions
            TestState.QuestionList.RemoveAt(rand.Next(totalCount))
            totalCount = TestState.QuestionList.Count
        End While
        ShuffleQuestion(StateManager.TestState.QuestionList, rand)
        InitAnswerListAndTagList(TestState.QuestionList.Count)
    End Sub
    Private Shared Sub InitAnswerListAndTagList(ByVal count As Integer)
        StateManager.TestState.SelectAnswerList = New List(Of Answer)

        ' With a count of 0 the list is left empty.
        For item As Integer = 0 To count - 1
            StateManager.TestState.SelectAnswerList.Add(Nothing)
        Next

    End Sub

    Public Shared Sub ShuffleAnswer(ByVal q As CommonData.Question, ByVal rand As Random)
        Dim newIndex As Integer
        Dim tmpValue As Answer

        ' Each pass moves the answer at the current index to the end with a one-in-two chance.
        ' After a move, the next answer slides into the current index and is passed over. For
        ' example, with A,B,C a move at index 0 gives B,C,A, and the loop continues at C.
        For item As Integer = 0 To q.Answers.Count - 1
            newIndex = rand.Next(2)
            If newIndex = 1 Then
                tmpValue = q.Answers.Item(item)
                q.Answers.RemoveAt(item)
                q.Answers.Add(tmpValue)
            End If
        Next


    End Sub

    Private Shared Sub ShuffleQuestion(ByVal qList As List(Of Question), ByVal rand As Random)
        Dim newIndex As Integer
        Dim tmpValue As Question
        For item As Integer = 0 To qList.Count - 1
            ' Each of the Count iterations moves a randomly chosen question to the end. The list
            ' length never changes.
            newIndex = rand.Next(qList.Count)
            tmpValue = qList(newIndex)
            qList.RemoveAt(newIndex)
            qList.Add(tmpValue)
        Next
    End Sub

    Private Shared Sub ClearImageFolder()
        ' The folder is deleted with all its contents and then recreated empty, so images from an
        ' earlier test do not remain.
        If IO.Directory.Exists(Config.ImageFolder) Then
            IO.Directory.Delete(Config.ImageFolder, True)
        End If
        IO.Directory.CreateDirectory(Config.ImageFolder)
    End Sub

End Class
