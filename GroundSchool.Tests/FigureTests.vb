Imports System.Drawing
Imports GroundSchool.UI

''' <summary>
''' Drives the figure and explanation viewers as real shown forms, built from the same lists
''' TestForm passes them, and checks zoom results in pixels against the sample bank's images.
''' </summary>
Public Class FigureTests

    Private Shared Sub Press(ByVal button As Button, ByVal times As Integer)
        For i As Integer = 1 To times
            button.PerformClick()
        Next
    End Sub

    ''' <summary>Handles what reaches the forms for half a second, as the program's message loop does.</summary>
    Private Shared Sub Pump()
        ' Waits a fixed half second, not until idle, so timers and queued repaints get a chance to
        ' run.
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While watch.ElapsedMilliseconds < 500
            Application.DoEvents()
        End While
    End Sub

    <Fact>
    Public Sub Figures_ShowTheQuestionsFiguresZoomFitAndDrag()
        Bank.Load(TestMode.Learning, 1)
        Dim test As New TestForm
        test.Show()
        Assert.Equal(20, Bank.Current(test).QuestionID)
        Assert.True(test.b3_Image.Enabled)
        ' The list TestForm.cmdFig_Click hands to the form.
        Dim figures As List(Of CommonData.Image) = Bank.Current(test).Figs.Select(Function(id) PhotoHelper.GetImageFromList(id)).ToList()
        ' The figure is 160x120, and each zoom step moves 10 % of that size: one zoom-out gives 90
        ' %, 144x108.
        Dim fig As New FigureForm(figures)
        fig.Show()
        Assert.Equal({"Station model"}, fig.cmbFig.Items.Cast(Of String)().ToArray())
        Assert.Equal(New Size(160, 120), fig.picFig.Image.Size)
        fig.b3_zoomOut.PerformClick()
        Assert.Equal(New Size(144, 108), fig.picFig.Image.Size)
        ' Twelve more steps would pass zero, but the size stops at 10 %, 16x12.
        Press(fig.b3_zoomOut, 12)
        Assert.Equal(New Size(16, 12), fig.picFig.Image.Size)
        fig.b3_zoom100.PerformClick()
        Assert.Equal(New Size(160, 120), fig.picFig.Image.Size)
        ' From 100 %, twelve zoom-ins stop at 190 %, 304x228.
        Press(fig.b3_zoomIn, 12)
        Assert.Equal(New Size(304, 228), fig.picFig.Image.Size)

        ' A drag with the pointer over the overlay: under Mono each repaint of the overlay, which
        ' hides and shows it, sends it another move, so the drag's moves must not repaint it.
        Cursor.Position = fig.TransparentLabel1.PointToScreen(New Point(70, 80))
        ' Pumping before the handler is attached keeps repaints caused by the cursor move out of
        ' the count.
        Pump()
        Dim start As Point = fig.panFig.AutoScrollPosition
        Dim repaints As Integer = 0
        ' Each repaint hides the overlay once, so counting hides counts repaints.
        AddHandler fig.TransparentLabel1.VisibleChanged, Sub() If Not fig.TransparentLabel1.Visible Then repaints += 1
        ' Down at (100,100) and then a move to (70,80): a drag of 30 left and 20 up.
        Bank.Raise(fig.TransparentLabel1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 100, 100, 0))
        Bank.Raise(fig.TransparentLabel1, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 100, 100, 0))
        Bank.Raise(fig.TransparentLabel1, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 70, 80, 0))
        Assert.Equal(0, repaints)
        Bank.Raise(fig.TransparentLabel1, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 70, 80, 0))
        Pump()
        ' The release, not the moves, repaints the overlay, once or twice.
        Assert.InRange(repaints, 1, 2)
        ' AutoScrollPosition shifts by the pointer's travel, -30 and -20.
        Assert.Equal(New Point(start.X - 30, start.Y - 20), fig.panFig.AutoScrollPosition)

        fig.b3_zoomFit.PerformClick()
        ' Fit percent is the panel's smaller side divided by 1.6. For example, a panel 240 wide
        ' and 200 high gives 125 %, which is 200x150.
        Dim fit As Integer = Convert.ToInt32(Math.Min(fig.panFig.Width, fig.panFig.Height) / (160 / 100))
        Assert.Equal(New Size(CInt(160 * fit / 100), CInt(120 * fit / 100)), fig.picFig.Image.Size)
        ' From Fit the 10-step zoom-out stops above 0 %, with no error message.
        Dim messages As Integer = Bank.ClosingEach(Function(f) f.GetType().Name.Contains("MessageBox"),
                                                   Sub()
                                                       Dim before As Size
                                                       ' Zooms out until the size stops changing or the
                                                       ' image is gone, while ClosingEach's timer counts
                                                       ' and closes any message box.
                                                       Do
                                                           before = fig.picFig.Image.Size
                                                           fig.b3_zoomOut.PerformClick()
                                                       Loop Until fig.picFig.Image Is Nothing OrElse fig.picFig.Image.Size = before
                                                   End Sub)
        ' No message box appeared, and the image still has a positive size.
        Assert.Equal(0, messages)
        Assert.True(fig.picFig.Image.Width > 0 AndAlso fig.picFig.Image.Height > 0)
        fig.Hide()
        test.Hide()

        ' With no figure loaded, Fit leaves the form as it is.
        Dim empty As New FigureForm(New List(Of CommonData.Image))
        empty.Show()
        empty.b3_zoomFit.PerformClick()
        Assert.Null(empty.picFig.Image)
        empty.Hide()
    End Sub

    <Fact>
    Public Sub InlineImage_ShowsItsNameInTheTextAndTheImageAmongTheFigures()
        Bank.Load(TestMode.Learning, 2)
        ' ImageList is cleared, so image 3 can only come from what showing question 60 loads.
        StateManager.TestState.ImageList = Nothing
        Dim test As New TestForm
        test.Show()
        Dim q As Question = Bank.Current(test)
        Assert.Equal(60, q.QuestionID)
        ' The inline image marker in the text is replaced by the image name in brackets plus a
        ' pointer to the figures.
        Assert.Equal("What does the symbol [Chart legend] (see in figures) mark on a chart?", q.QuestionText)
        Assert.True(test.b3_Image.Enabled)
        ' The inline image is listed among the figures by its name.
        Assert.Equal("Chart legend", PhotoHelper.GetImageFromList(3).ImageName)
        test.Hide()
    End Sub

    <Fact>
    Public Sub Explanation_ShowsItsImagesInTheTextAndOnTheImageTab()
        Bank.Load(TestMode.Learning, 1)
        Dim test As New TestForm
        test.Show()
        ' One step right shows question 40, whose explanation holds an image.
        test.b3_right.PerformClick()
        Dim q As Question = Bank.Current(test)
        Assert.Equal(40, q.QuestionID)
        Assert.True(test.picTestMode.Enabled)
        ' What TestForm.ShowExplain hands to the form.
        Dim images As New List(Of CommonData.Image)
        ' The {{Image2}} placeholder becomes an img tag for 2.jpg under Config.ImageFolder, and
        ' images is filled for the image tab.
        Dim html As String = PhotoHelper.RefreshExlaination(q, Config.ShowImgInHTMLExplainForm, images)
        Assert.Equal("the air cools to its dew point. <img src=""file://" & Config.ImageFolder & "\2.jpg""/> shows the low clouds it makes.", html)

        Dim explain As New ExplainForm(html, images)
        explain.Show()
        explain.mainTabControl.SelectedTab = explain.tpPic
        Assert.Equal({"Cloud types"}, explain.cmbFig.Items.Cast(Of String)().ToArray())
        ' Image 2 is 120x90, and one up-size step adds 10 %, giving 132x99.
        Assert.Equal(New Size(120, 90), explain.picFig.Image.Size)
        explain.cmdFigUpSize.PerformClick()
        Assert.Equal(New Size(132, 99), explain.picFig.Image.Size)
        explain.cmdFig100.PerformClick()
        Assert.Equal(New Size(120, 90), explain.picFig.Image.Size)
        explain.Hide()
        test.Hide()

        ' An explanation with no images: Fit on the image tab leaves it empty.
        Dim plain As New ExplainForm("", New List(Of CommonData.Image))
        plain.Show()
        plain.mainTabControl.SelectedTab = plain.tpPic
        plain.cmdFit.PerformClick()
        Assert.Null(plain.picFig.Image)
        plain.Hide()
    End Sub

    <Fact>
    Public Sub Help_ComesFromTheBankOrTheFallbackNotice()
        Bank.Open()
        Dim help As New frmHelp
        help.Show()
        ' The main-menu button closes the help with OK.
        help.b3_mainMenu.PerformClick()
        Assert.Equal(DialogResult.OK, help.DialogResult)

        Dim consts As List(Of DAL.TextConst) = DataManager.DataHeader.TextConsts
        ' The help text is the bank's GSPPCHELP constant.
        Dim helpText As DAL.TextConst = consts.Single(Function(c) c.ConstName = "GSPPCHELP")
        Assert.Contains("<b>Start</b>", helpText.ConstValue)
        ' The log is cleared so the next check sees only what building a frmHelp writes.
        debugLog.Clear()
        Dim withText As New frmHelp
        Assert.DoesNotContain("GSPPCHELP", Bank.LogText())
        ' With the constant removed from the shared header, a new frmHelp logs the missing name.
        ' Finally puts the constant back because later tests read the same header.
        consts.Remove(helpText)
        Try
            Dim fallback As New frmHelp
            Assert.Contains("GSPPCHELP", Bank.LogText())
        Finally
            consts.Add(helpText)
        End Try
    End Sub
End Class
