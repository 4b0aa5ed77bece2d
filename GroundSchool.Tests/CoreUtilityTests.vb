''' <summary>
''' Exercises the shared helpers on their own: XmlUtils round trips of a TestOption, TriggerList as
''' a Boolean view over an ID list, debugLog's log.txt, and the text and file helpers in
''' CommonFunctions. Only the tests that touch files or the bank call Bank.Open first, which sets
''' the folders and turns on debug logging; TriggerList and the text helpers need no setup.
''' </summary>
Public Class CoreUtilityTests

    <Fact>
    Public Sub XmlUtils_WritesAndReadsTheOptionsFile()
        Bank.Open()
        Dim opt As New TestOption
        opt.Mode = TestMode.Quiz
        opt.TotalQuestions = 25
        opt.GradeImediately = True
        opt.SelectChapters = New List(Of DAL.Chapter) From {DataManager.DataHeader.GetChapter(2)}
        ' Favorites and suppressed messages are plain lists on TestOption, so they are serialized
        ' with it.
        opt.FavoriteQuestionsList.Add(60)
        opt.SuppressedMessagesList.Add(SuppressiblePopupMessages.TooMuchQuestions)
        Dim file As String = Path.Combine(Bank.Folder, "xmlutils-cfg.xml")

        XmlUtils.Serialize2XmlFile(file, opt)
        Dim back As TestOption = CType(XmlUtils.DeSerializeXmlFile(file, GetType(TestOption)), TestOption)

        Assert.Equal(TestMode.Quiz, back.Mode)
        Assert.Equal(25, back.TotalQuestions)
        Assert.True(back.GradeImediately)
        Assert.Equal(2, back.SelectChapters(0).ID)
        ' The chapter is serialized whole, its question IDs included, so 61 comes back as well.
        Assert.Equal({60, 61, 80, 100}, back.SelectChapters(0).Questions.ToArray())
        Assert.Equal({60}, back.FavoriteQuestionsList.ToArray())
        ' The list holds the enum's numeric value; TooMuchQuestions is 1.
        Assert.Equal({1}, back.SuppressedMessagesList.ToArray())
        ' A missing file throws FileNotFoundException instead of returning Nothing.
        Assert.Throws(Of FileNotFoundException)(Function() XmlUtils.DeSerializeXmlFile(Path.Combine(Bank.Folder, "missing.xml"), GetType(TestOption)))
    End Sub

    <Fact>
    Public Sub TriggerList_IsABooleanViewOverTheCallersList()
        ' The list starts with a duplicate 5 to show that False removes one entry at a time.
        Dim ids As New List(Of Integer) From {5, 5}
        Dim view As New TriggerList(ids)
        ' True adds the ID only when it is absent, so the second assignment changes nothing and
        ' the list becomes 5, 5, 7.
        view(7) = True
        view(7) = True
        Assert.Equal({5, 5, 7}, ids.ToArray())
        ' False removes one occurrence: after the first call one 5 is left and the view still
        ' reads True; the second call clears it.
        view(5) = False
        Assert.True(view(5))
        view(5) = False
        Assert.False(view(5))
        Assert.False(view(8))

        ' A view over Nothing reads False and still takes True, so it keeps a list of its own.
        Dim empty As New TriggerList(Nothing)
        Assert.False(empty(3))
        empty(3) = True
        Assert.True(empty(3))
    End Sub

    <Fact>
    Public Sub DebugLog_WritesEntriesWithTheirSourceAndClears()
        Bank.Open()
        ' The escaped text must come back from log.txt exactly as it was passed.
        debugLog.Add2Log("entry &lt;one&gt;", "unit source")
        Dim text As String = Bank.LogText()
        Assert.Contains("unit source", text)
        Assert.Contains("entry &lt;one&gt;", text)
        ' Clear leaves log.txt in place but empty; LogText opens with FileMode.Open and would
        ' throw if the file were gone.
        debugLog.Clear()
        Assert.Equal("", Bank.LogText())
    End Sub

    <Fact>
    Public Sub CommonFunctions_TextHelpers()
        Dim cf As New CommonFunctions
        ' Digits, ':' and '.' are kept and letters are dropped, so 1a2a:3.4x gives 12:3.4.
        Assert.Equal("12:3.4", cf.NumericText("1a2a:3.4x"))
        ' Only digits survive, so the sign and the point go too: -1.2a34 gives 1234.
        Assert.Equal("1234", cf.PositiveIntegerText("-1.2a34"))
        Dim text As String = "a|b" & vbCrLf & "c" & vbLf & "d"
        ' '|' becomes Chr(0) and each line break, CRLF or bare LF, becomes '~'.
        ' ReplaceControlChars turns '~' back into CRLF but leaves Chr(0) as it is.
        Dim saved As String = cf.FilterSavingChars(text)
        Assert.Equal("a" & Chr(0) & "b~c~d", saved)
        Assert.Equal("a" & Chr(0) & "b" & vbCrLf & "c" & vbCrLf & "d", cf.ReplaceControlChars(saved))
        Assert.Equal(2.5!, cf.FilterNumeric("2.5"))
        ' Text that is not a number gives 0 rather than an error.
        Assert.Equal(0!, cf.FilterNumeric("abc"))
        Assert.Equal(9, CommonFunctions.Max(New IComparable() {3, 9, 1}))
        Assert.Equal(1, CommonFunctions.Min(New IComparable() {3, 9, 1}))
        ' An empty message falls back to CommonErrMessage; otherwise the exception's own message
        ' is returned.
        Assert.Equal(CommonFunctions.CommonErrMessage, CommonFunctions.UnknownExceptionMessage(New Exception("")))
        Assert.Equal("boom", CommonFunctions.UnknownExceptionMessage(New Exception("boom")))
    End Sub

    <Fact>
    Public Sub CommonFunctions_FileHelpers()
        Bank.Open()
        Dim cf As New CommonFunctions
        Dim file As String = Path.Combine(Bank.Folder, "helpers.txt")
        ' WriteFile trims its text, and each AppendFile adds a line, so the two empty appends
        ' leave two blank lines.
        Assert.True(cf.WriteFile("  first  ", file))
        Assert.True(cf.AppendFile("", file, True))
        Assert.True(cf.AppendFile("", file, True))
        Assert.True(cf.AppendFile("second", file, True))
        Dim nl As String = Environment.NewLine
        ' With False, LoadDataFile returns the text exactly as written.
        Assert.Equal("first" & nl & nl & "second" & nl, cf.LoadDataFile(file, False))
        ' By default it drops blank lines and joins the rest with a bare CR.
        Assert.Equal("first" & vbCr & "second", cf.LoadDataFile(file))

        cf.WriteFile("^header" & vbCrLf & "line1" & vbCrLf & vbCrLf & "line2", file)
        ' LoadOnlyDataFromFile skips the line that starts with '^' but keeps the blank line, hence
        ' the two CRs.
        Assert.Equal("line1" & vbCr & vbCr & "line2", cf.LoadOnlyDataFromFile(file))

        Dim created As String = Path.Combine(Bank.Folder, "created.txt")
        IO.File.Delete(created)
        ' A missing file reads as empty and is created along the way.
        Assert.Equal("", cf.LoadOnlyDataFromFile(created))
        Assert.True(IO.File.Exists(created))
        ' A folder that does not exist makes WriteFile return False instead of throwing.
        Assert.False(cf.WriteFile("x", Path.Combine(Bank.Folder, "no-such-folder", "x.txt")))
    End Sub
End Class
