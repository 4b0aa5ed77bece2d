''' <summary>
''' Checks the data layer against the Sample.dat bank that Bank points the program at:
''' DataManager.DataHeader's chapters and constants, the question and images LoadQuestionData
''' returns, the license file LicenseManager writes, and the question lists
''' StateManager.LoadTestData builds for each test mode. Each test first calls Bank.Open or
''' Bank.Load, which set the folders, the license group hash and a fresh TestOption in
''' StateManager.PrepareState before any data call. The tests share that static state and the Images
''' folder under the test output, so they run one at a time, as the assembly attribute in Bank
''' requires.
''' </summary>
Public Class BankTests

    <Fact>
    Public Sub DataHeader_ReadsTheBanksHeaderChaptersAndConstants()
        Bank.Open()
        ' Bank.Open is enough here because it sets Config.DataFile, and DataHeader is read from
        ' that file.
        Dim info As DAL.DataInfo = DataManager.DataHeader
        Assert.Equal("Sample Test", info.TestName)
        Assert.Equal(New DateTime(2026, 11, 2, 9, 0, 0), info.ExportTime)
        Assert.True(info.TestNameImg.Length > 0)
        Assert.Equal("Navigation", info.GetChapter(2).Name)
        ' The chapter lists four IDs, but LoadTestData for chapter 1 yields only questions 20 and
        ' 40 (see the Learning test below).
        Assert.Equal({20, 21, 35, 40}, info.GetChapter(1).Questions.ToArray())
        Assert.Equal(64, info.GetConstantByName("GSPPCHASH").ConstValue.Length)
        Assert.Equal("70", info.GetConstantByName("PASSINGPERCENTAGE").ConstValue)
        ' An unknown chapter number throws instead of returning Nothing.
        Assert.Throws(Of KeyNotFoundException)(Function() info.GetChapter(9))
    End Sub

    <Fact>
    Public Sub LoadQuestionData_LoadsTheQuestionAndWritesItsImages()
        ' Load empties the Images folder (see the Learning test), so any 1.jpg found afterwards
        ' was written by LoadQuestionData.
        Bank.Load(TestMode.Learning, 1)
        Dim images As List(Of Image) = Nothing
        ' Keys take the form c<chapter>q<question>; images is passed as Nothing and comes back
        ' filled.
        Dim q As Question = DataManager.LoadQuestionData("c1q20", images)
        Assert.Equal(20, q.QuestionID)
        Assert.Equal(4, q.Answers.Count)
        Assert.True(q.Answers(2).IsCorrect)
        Assert.Equal({"Aviation Weather, chapter 7"}, q.Refs.ToArray())
        Assert.Equal("Station model", images.Single().ImageName)
        ' The bytes are not kept in memory; they are in Images\<ImageID>.jpg, whose first two
        ' bytes are checked next.
        Assert.Null(images(0).BinImage)
        Dim jpeg As Byte() = File.ReadAllBytes(Path.Combine(Bank.Folder, "Images", "1.jpg"))
        Assert.Equal({&HFF, &HD8}, jpeg.Take(2).Select(Function(b) CInt(b)).ToArray())

        ' Reusing the list, this call leaves image IDs 1 and 2 in it, and the explanation keeps
        ' the {{Image2}} placeholder for image 2.
        Dim explained As Question = DataManager.LoadQuestionData("c1q40", images)
        Assert.Contains("{{Image2}}", explained.Explaination)
        Assert.Equal({1, 2}, images.Select(Function(i) i.ImageID).ToArray())
        Assert.True(File.Exists(Path.Combine(Bank.Folder, "Images", "2.jpg")))
    End Sub

    <Fact>
    Public Sub LoadQuestionData_AMissingEntryFailsAsInvalidData()
        Bank.Open()
        Dim images As New List(Of Image)
        ' A missing key returns Nothing and writes the invalid-data message to log.txt rather than
        ' throwing.
        Assert.Null(DataManager.LoadQuestionData("c9q999", images))
        Assert.Contains("Invalid data file. c9q999 not found.", Bank.LogText())
    End Sub

    <Fact>
    Public Sub LicenseManager_AnUnregisteredCopyStaysUnregisteredWithAWrongCode()
        Bank.Open()
        Dim id As String = LicenseManager.MachineID
        ' MachineID is GSW followed by digits and equals what RegisterDevice computes.
        Assert.Matches("^GSW[0-9]+$", id)
        Assert.Equal(id, RegisterDevice.MachineID())
        Assert.Equal(LicenseManager.RegisteredMode.Unregistered, LicenseManager.Registered)

        ' Register returns True and saves the license even though this code does not unlock the
        ' copy.
        Assert.True(LicenseManager.Register("WRONG1"))
        ' license.info is looked up beside the assembly that holds LicenseManager.
        Dim licFile As String = Path.Combine(Path.GetDirectoryName(GetType(LicenseManager).Assembly.Location), "license.info")
        Dim saved As License = CType(XmlUtils.DeSerializeXmlFile(licFile, GetType(License)), License)
        Assert.Equal(id, saved.DeviceID)
        ' The typed code is kept among the license Keys with the device ID, while the mode stays
        ' Unregistered.
        Assert.Contains(saved.Keys, Function(k) k.Key = "WRONG1")
        Assert.Equal(LicenseManager.RegisteredMode.Unregistered, LicenseManager.Registered)
    End Sub

    <Fact>
    Public Sub LoadTestData_LearningListsTheUnregisteredQuestionsInChapterOrder()
        Bank.Open()
        ' A stray file put into Images must be gone after Load, which shows that LoadTestData
        ' empties the folder.
        Directory.CreateDirectory(Path.Combine(Bank.Folder, "Images"))
        File.WriteAllText(Path.Combine(Bank.Folder, "Images", "old.jpg"), "x")
        Bank.Load(TestMode.Learning, 1, 2)
        Dim list As List(Of Question) = StateManager.TestState.QuestionList
        Assert.Equal({"c1q20", "c1q40", "c2q60", "c2q80", "c2q100"}, list.Select(Function(q) q.QuestionText).ToArray())
        Assert.Equal({20, 40, 60, 80, 100}, list.Select(Function(q) q.QuestionID).ToArray())
        ' Listed questions carry the PRELOAD marker rather than their full explanation.
        Assert.All(list, Sub(q) Assert.Equal("PRELOAD", q.Explaination))
        Assert.Equal(5, StateManager.TestState.SelectAnswerList.Count)
        ' One Nothing slot per question marks it as not yet answered.
        Assert.All(StateManager.TestState.SelectAnswerList, Sub(a) Assert.Null(a))
        Assert.Empty(Directory.GetFiles(Path.Combine(Bank.Folder, "Images")))
    End Sub

    <Fact>
    Public Sub LoadTestData_StudyHoldsTheSameQuestionsShuffled()
        ' Twenty loads alternate the two Study modes. Each load must hold the same five questions,
        ' and at least two different orders must appear, so a fixed order fails.
        Dim expected As String() = {"c1q20", "c1q40", "c2q60", "c2q80", "c2q100"}
        Dim orders As New HashSet(Of String)
        For i As Integer = 1 To 20
            Bank.Load(If(i Mod 2 = 0, TestMode.StudyAll, TestMode.StudyCont), 1, 2)
            Dim names As String() = StateManager.TestState.QuestionList.Select(Function(q) q.QuestionText).ToArray()
            Assert.Equal(expected.OrderBy(Function(s) s), names.OrderBy(Function(s) s))
            orders.Add(String.Join(",", names))
        Next
        Assert.True(orders.Count > 1)
    End Sub

    <Fact>
    Public Sub LoadTestData_QuizHoldsAtMostTotalQuestionsOfTheSelectedChapters()
        ' Options then replaces the session's TestOption with a Quiz for chapter 2 only, so
        ' LoadTestData is rerun by hand after each TotalQuestions change.
        Bank.Load(TestMode.Learning, 1)
        Dim opt As TestOption = Bank.Options(TestMode.Quiz, 2)
        ' Asking for 10 from chapter 2's three questions gives all three; the order is not
        ' checked, hence the OrderBy.
        opt.TotalQuestions = 10
        StateManager.LoadTestData()
        Assert.Equal({"c2q100", "c2q60", "c2q80"}, StateManager.TestState.QuestionList.Select(Function(q) q.QuestionText).OrderBy(Function(t) t).ToArray())
        ' With 2 the list is cut to two of the three, and SelectAnswerList shrinks to match.
        opt.TotalQuestions = 2
        StateManager.LoadTestData()
        Dim list As List(Of Question) = StateManager.TestState.QuestionList
        Assert.Equal(2, list.Count)
        Assert.All(list, Sub(q) Assert.Contains(q.QuestionText, {"c2q60", "c2q80", "c2q100"}))
        Assert.Equal(2, StateManager.TestState.SelectAnswerList.Count)

        ' Zero gives an empty list, not an error.
        opt.TotalQuestions = 0
        StateManager.LoadTestData()
        Assert.Empty(StateManager.TestState.QuestionList)
    End Sub
End Class
