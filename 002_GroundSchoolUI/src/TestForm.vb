' Runs one test session on a single form, showing the question at currentIdx from
' StateManager.TestState.QuestionList and recording picks in the matching slot of
' SelectAnswerList. ShowTest is the hub that every navigation, answer and jump handler calls. It
' loads placeholder questions on demand, then builds either a read-only learning view or a list of
' radio buttons, and refreshes the tag, figure and explanation icons. Learning mode shows the
' correct answer in a browser. Study and quiz modes record the first pick per question and move
' ahead. Once every slot is filled, ShowResult opens.
Imports GroundSchool.CommonData
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

Public Class TestForm
    ''' <summary>
    ''' Index shared by QuestionList and SelectAnswerList; every handler that changes it keeps it
    ''' within 0 to Count - 1 before calling ShowTest.
    ''' </summary>
    Dim currentIdx As Integer
    ''' <summary>
    ''' Once set, SelectAnswer ignores further picks. It is also passed to QuestionListForm.
    ''' </summary>
    Dim IsTestFinished As Boolean
    ''' <summary>
    ''' The question on screen. For a placeholder entry this is the loaded question, not the list
    ''' entry itself.
    ''' </summary>
    Dim curQuestion As CommonData.Question
    Private Sub TestForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every handler repeats this pattern: out-of-memory errors get a dedicated message, and
        ' any other exception is logged and reported. Here both also close the form, which raises
        ' the Closing prompt below.
        Try
            currentIdx = 0
            IsTestFinished = False
            ShowTest()
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
            Me.Close()
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
            Me.Close()
        End Try
    End Sub

    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles b3_right.Click
        Try
            ' With 10 questions the last index is 9, so pressing Next on question 10 does nothing
            ' and plays no sound.
            If currentIdx < StateManager.TestState.QuestionList.Count - 1 Then
                currentIdx += 1
                ShowTest()
                SoundHelper.PlayProjector()
            End If
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        End Try
    End Sub

    Private Sub cmdBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles b3_left.Click
        Try
            ' Stops at the first question; no wrap-around.
            If currentIdx > 0 Then
                currentIdx -= 1
                ShowTest()
                SoundHelper.PlayProjector()
            End If
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        End Try
    End Sub

    ''' <summary>
    ''' Drops the image bytes collected for the previous question before the next one is loaded into
    ''' the same ImageList.
    ''' </summary>
    Private Sub clearImages()
        If StateManager.TestState.ImageList Is Nothing = False Then
            For Each img As GroundSchool.CommonData.Image In StateManager.TestState.ImageList
                ' Replacing the bytes with a one-element array releases the large buffer while
                ' keeping BinImage non-null.
                img.BinImage = New Byte(0) {}
                img = Nothing
            Next
            StateManager.TestState.ImageList.Clear()
        End If
    End Sub

    Private Sub ShowTest()
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Layout is suspended while controls are rebuilt; the Finally block always resumes it,
            ' forces a collection and restores the cursor, even after an error.
            Me.SuspendLayout()
            clearImages()
            curQuestion = StateManager.TestState.QuestionList(currentIdx)
            ' An Explaination of "PRELOAD" marks an entry whose data is not loaded yet. Its
            ' QuestionText is passed as the key, and LoadQuestionData also fills ImageList. If the
            ' load throws, the message is shown and the placeholder stays on screen.
            If curQuestion.Explaination = "PRELOAD" Then
                Try
                    curQuestion = DataManager.LoadQuestionData(curQuestion.QuestionText, StateManager.TestState.ImageList)
                Catch ex As Exception
                    MessageBox.Show("Error : " & ex.Message)
                End Try
                ' Shuffling applies only to freshly loaded questions and uses a new Random each
                ' time. Since the loaded question is not written back to QuestionList here,
                ' revisiting a placeholder entry loads and shuffles it again.
                If StateManager.PrepareState.TestOpt.IsShuffle Then StateManager.ShuffleAnswer(curQuestion, New Random)
            End If
            If StateManager.PrepareState.TestOpt.Mode = TestMode.Learning Then
                ShowTest4Learning()
                panDisabler.BackColor = Color.FromArgb(127, 196, 255)
                ' The panel offset scales with screen size: a ratio of 1.5 gives 273 * 1.5 =
                ' 409.5, which Convert.ToInt32 rounds to the even value 410.
                panDisabler.Top = Convert.ToInt32(273 * StartupModule.screenResolutionRatio2qVga)
            Else
                ShowTest4StudyAndQuiz()
            End If
            ShowTag()
            LoadFigIcon()
            ' A blank explanation covers the explanation area and disables the icon. Otherwise the
            ' icon works only when CanViewExplain allows it, which in study and quiz modes means
            ' after an answer is recorded.
            If curQuestion.Explaination.Trim = "" Then
                panDisabler.Visible = True
                picTestMode.Enabled = False
            Else
                panDisabler.Visible = False
                picTestMode.Enabled = CanViewExplain()
            End If
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        Finally
            Me.ResumeLayout()
            GC.Collect()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub SelectAnswer(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Picks after the test has finished are ignored. This matters because CheckedChanged
            ' also fires while buttons are being rebuilt.
            If IsTestFinished Then Exit Sub
            Dim q As CommonData.Question = curQuestion
            ' Buttons were added in the same order as q.Answers, so control index i maps to answer
            ' i. Only the checked button is recorded; the CheckedChanged event from a button being
            ' unchecked falls through.
            For i As Integer = 0 To panAnswer.Controls.Count - 1
                If CType(panAnswer.Controls(i), RadioButton).Checked Then
                    StateManager.TestState.SelectAnswerList(currentIdx) = q.Answers(i)
                    If StateManager.PrepareState.TestOpt.GradeImediately Then
                        ' Called before currentIdx moves on, so the correct or wrong icon is shown
                        ' for the question just answered. DoEvents and the 150 ms sleep let it
                        ' paint and be seen before the next question replaces it.
                        LoadAnswerIcon()
                        If q.Answers(i).IsCorrect Then
                            SoundHelper.PlayCorrect()
                        Else
                            SoundHelper.PlayWrong()
                        End If
                        OpenNETCF.Windows.Forms.Application2.DoEvents()
                        System.Threading.Thread.Sleep(150)
                    Else
                        SoundHelper.PlayProjector()
                    End If
                    ' Advances to the next question, but stays on the last one. The recorded
                    ' answer then keeps that last question read-only when it is redrawn.
                    If currentIdx < StateManager.TestState.QuestionList.Count - 1 Then currentIdx += 1
                End If
            Next
            ' Detaches the handlers before ShowTest rebuilds the buttons, so removing or
            ' unchecking old buttons cannot re-enter this method.
            clearAnswers()
            ' The test finishes automatically once every slot in SelectAnswerList holds an answer;
            ' the screen is rebuilt, and the result opens once the tap that chose the last answer is
            ' handled.
            If Me.AllQuestionAnswered Then
                IsTestFinished = True
                ShowTest()
                ' BeginInvoke defers the modal result dialog until this CheckedChanged handler has
                ' returned.
                Me.BeginInvoke(New MethodInvoker(AddressOf ShowResult))
            Else
                ShowTest()
            End If
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        End Try
    End Sub

    ''' <summary>
    ''' In learning mode, answering simply advances to the next question, like Next.
    ''' </summary>
    Private Sub SelectAnswer4Learning(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If currentIdx < StateManager.TestState.QuestionList.Count - 1 Then
                currentIdx += 1
                ShowTest()
                SoundHelper.PlayProjector()
            End If
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        End Try
    End Sub

    ''' <summary>
    ''' Learning view: the question HTML goes to browQuestion, and each correct answer goes to
    ''' wbAnswer. No answer is recorded, and the grade button is disabled.
    ''' </summary>
    Private Sub ShowTest4Learning()
        wbAnswer.Visible = True
        Dim q As CommonData.Question = curQuestion
        debugLog.Add2Log("Showing question#" & q.QuestionID.ToString, "TestForm.ShowLearn")
        browQuestion.WebBrowser.DocumentText = q.QuestionText
        For Each a As Answer In q.Answers
            If a.IsCorrect Then
                ' Each run of CR and LF characters becomes one <BR>. For example, "A\r\n\r\nB"
                ' becomes "A<BR>B". If several answers are correct, the last one wins.
                wbAnswer.DocumentText = Regex.Replace(a.AnswerText, "(?:\r\n|[\r\n])+", "<BR>")
            End If
        Next
        b3_left.Enabled = currentIdx > 0
        b3_right.Enabled = currentIdx < StateManager.TestState.QuestionList.Count - 1
        ' With currentIdx 2 and 10 questions, this shows "#3 of 10".
        tl_qNumber.Text = String.Format("#{0} of {1}", currentIdx + 1, StateManager.TestState.QuestionList.Count)
        b3_grade.Enabled = False
    End Sub

    ''' <summary>
    ''' Radio buttons created for the current question, kept so clearAnswers can unhook and dispose
    ''' them.
    ''' </summary>
    Dim answersRB As New List(Of RadioButton)
    Private Sub clearAnswers()
        ' Removing the handler first ensures that unchecking or disposing a button cannot raise
        ' SelectAnswer.
        For Each radioB As RadioButton In answersRB
            RemoveHandler radioB.CheckedChanged, AddressOf SelectAnswer
            ' Disposed once the tap that checked it is handled: Mono checks a button when the tap
            ' focuses it and still uses the button afterwards.
            Me.BeginInvoke(New MethodInvoker(AddressOf radioB.Dispose))
        Next
        answersRB.Clear()
    End Sub

    ''' <summary>
    ''' Builds one radio button per answer. If the question is still unanswered, the buttons are
    ''' live and wired to SelectAnswer. If it is answered, they are disabled, the chosen one is
    ''' checked, and the correct one is bold.
    ''' </summary>
    Private Sub ShowTest4StudyAndQuiz()
        Dim q As CommonData.Question = curQuestion
        debugLog.Add2Log("Showing question#" & q.QuestionID.ToString, "TestForm.ShowStudy-Quiz")
        browQuestion.WebBrowser.DocumentText = q.QuestionText
        clearAnswers()
        panAnswer.Controls.Clear()
        ' A slot that is Nothing means the question is unanswered; any other value is the Answer
        ' chosen earlier.
        Dim selectedAnswer As CommonData.Answer = StateManager.TestState.SelectAnswerList(currentIdx)
        Dim c As Integer = 0
        ' With a scale ratio of 2, the first button sits at 16 and each button gets 60 extra width
        ' for its radio circle.
        Dim topPos As Integer = Convert.ToInt32(StartupModule.screenResolutionRatio2qVga * 8)
        Dim widthPadding As Integer = Convert.ToInt32(StartupModule.screenResolutionRatio2qVga * 30)
        While c < q.Answers.Count
            Dim radioB As New System.Windows.Forms.RadioButton()
            radioB.Name = q.Answers(c).AnswerID.ToString
            ' Line breaks become spaces and double spaces are collapsed once, so the label
            ' measures as a single line.
            radioB.Text = q.Answers(c).AnswerText.Replace(vbCr, " ").Replace(vbLf, " ").Replace("  ", " ").Trim
            panAnswer.Controls.Add(radioB)
            answersRB.Add(radioB)
            Dim g As System.Drawing.Graphics = Me.CreateGraphics
            If selectedAnswer Is Nothing Then
                AddHandler radioB.CheckedChanged, AddressOf SelectAnswer
            Else
                radioB.Enabled = False
                ' Checked is set while no handler is attached, so restoring the earlier pick
                ' records nothing.
                If q.Answers(c).AnswerID = selectedAnswer.AnswerID Then radioB.Checked = True
                If q.Answers(c).IsCorrect Then radioB.Font = New Drawing.Font(radioB.Font.Name, radioB.Font.Size, radioB.Font.Style Or Drawing.FontStyle.Bold)
            End If
            ' Size comes from measuring the label text in the button's final font, so the bold
            ' correct answer gets its wider width.
            radioB.Width = CInt(g.MeasureString(radioB.Text, radioB.Font).Width) + widthPadding
            radioB.Height = CInt(g.MeasureString(radioB.Text, radioB.Font).Height) + 2
            g.Dispose()
            radioB.Left = 5
            radioB.Top = topPos
            ' Buttons stack with a 2-pixel gap; at a ratio of 1, a first button 18 high at top 8
            ' puts the next at 28.
            topPos = topPos + radioB.Height + 2
            c += 1
        End While

        b3_left.Enabled = currentIdx > 0
        b3_right.Enabled = currentIdx < StateManager.TestState.QuestionList.Count - 1
        ' Quiz mode hides the total, for example "#3", while study modes show "#3 of 10".
        If StateManager.PrepareState.TestOpt.Mode = TestMode.Quiz Then
            tl_qNumber.Text = String.Format("#{0}", currentIdx + 1)
        Else
            tl_qNumber.Text = String.Format("#{0} of {1}", currentIdx + 1, StateManager.TestState.QuestionList.Count)
        End If
        If StateManager.PrepareState.TestOpt.GradeImediately OrElse IsTestFinished Then
            b3_grade.Enabled = True
        Else
            b3_grade.Enabled = True
        End If
        ' Refreshes the answer icon whenever the question is shown.
        LoadAnswerIcon()
    End Sub

    ''' <summary>
    ''' Shows the explanation icon and panel colour. Image 0 with green means the recorded answer is
    ''' correct, image 1 with red means it is wrong. Otherwise image 2 appears in study modes, image
    ''' 3 in other modes, the icon is disabled and the panel turns blue.
    ''' </summary>
    Private Sub LoadAnswerIcon()
        If CanViewExplain() Then
            ' CanViewExplain has confirmed that the slot is filled, so dereferencing it is safe
            ' outside learning mode.
            If StateManager.TestState.SelectAnswerList(currentIdx).IsCorrect Then
                picTestMode.Image = imgListAnswerMode.Images(0)
                panDisabler.BackColor = Color.FromArgb(161, 254, 184)
            Else
                picTestMode.Image = imgListAnswerMode.Images(1)
                panDisabler.BackColor = Color.FromArgb(255, 169, 169)
            End If
            picTestMode.Enabled = True
            panDisabler.Top = Convert.ToInt32(273 * StartupModule.screenResolutionRatio2qVga)
        Else
            If StateManager.PrepareState.TestOpt.Mode = TestMode.StudyAll OrElse StateManager.PrepareState.TestOpt.Mode = TestMode.StudyCont Then
                picTestMode.Image = imgListAnswerMode.Images(2)
            Else
                picTestMode.Image = imgListAnswerMode.Images(3)
            End If
            picTestMode.Enabled = False
            panDisabler.BackColor = Color.FromArgb(127, 196, 255)
            ' The unanswered offset is 274 rather than 273 scaled; at a ratio of 1.5 that gives
            ' 411.
            panDisabler.Top = Convert.ToInt32(274 * StartupModule.screenResolutionRatio2qVga)
        End If
    End Sub

    Private Sub LoadFigIcon()
        b3_Image.Enabled = False
        ' The figure button is enabled only when figures are not turned off in the options and the
        ' question lists at least one figure ID.
        If StateManager.PrepareState.TestOpt.WithOutFig = False Then
            With curQuestion
                If .Figs Is Nothing = False AndAlso .Figs.Count > 0 Then b3_Image.Enabled = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the favourite flag for curQuestion; ShowTag resets it on every question change.
    ''' </summary>
    Dim tagged As Boolean
    Private Sub ShowTag()
        ' FavoriteQuestions is read by QuestionID. Image 0 marks a tagged question and image 1 an
        ' untagged one.
        If Config.FavoriteQuestions(curQuestion.QuestionID) Then
            cmdTag.Image = imgTagList.Images(0)
            tagged = True
        Else
            cmdTag.Image = imgTagList.Images(1)
            tagged = False
        End If
    End Sub

    Private Sub cmdTag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTag.Click
        Try
            tagged = Not tagged
            ' The toggled flag is written back to the config, then ShowTag rereads it so the icon
            ' matches what was stored.
            Config.FavoriteQuestions(curQuestion.QuestionID) = tagged
            ShowTag()
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        End Try
    End Sub

    ''' <summary>
    ''' Builds an HTML references block. For example, refs "A" and "B" give
    ''' "&lt;p&gt;&lt;b&gt;References&lt;/b&gt;&lt;/p&gt;&lt;ul&gt;&lt;li&gt;A&lt;/li&gt;&lt;li&gt;B&lt;/li&gt;&lt;/ul&gt;",
    ''' and no refs, or Nothing, give an empty string.
    ''' </summary>
    Private Function GetRefString(ByVal q As CommonData.Question) As String
        Dim sb As New System.Text.StringBuilder()
        If q.Refs Is Nothing = False AndAlso q.Refs.Count > 0 Then
            sb.Append("<p><b>References</b></p><ul>")
            For Each ref As String In q.Refs
                sb.Append("<li>")
                sb.Append(ref)
                sb.Append("</li>")
            Next
            sb.Append("</ul>")
        Else
            Return String.Empty
        End If
        Return sb.ToString
    End Function

    Private Sub cmdFig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b3_Image.Click
        Dim imgList As List(Of GroundSchool.CommonData.Image) = Nothing
        Try
            With curQuestion
                If .Figs Is Nothing = False AndAlso .Figs.Count > 0 Then
                    imgList = New List(Of CommonData.Image)
                    ' Each figure ID is resolved through PhotoHelper. The list is handed to the
                    ' modal FigureForm and disposed once it closes.
                    For Each figID As Integer In .Figs
                        imgList.Add(PhotoHelper.GetImageFromList(figID))
                    Next
                    Dim fig As New FigureForm(imgList)
                    fig.ShowDialog()
                    fig.Dispose()
                End If
            End With
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        Finally
            ' Runs after the dialog or an error. It drops each image's bytes so the list holds no
            ' large buffers, and skips entries that are Nothing.
            If imgList Is Nothing = False Then
                For Each img As GroundSchool.CommonData.Image In imgList
                    If img Is Nothing = False AndAlso img.BinImage Is Nothing = False Then
                        img.BinImage = Nothing
                    End If
                Next
                imgList.Clear()
                imgList = Nothing
            End If
        End Try
    End Sub

    Private Sub cmdQuestionList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b3_Qlist.Click
        Dim QListf As QuestionListForm
        Try
            ' The list form receives the finished flag. A chosen row arrives through
            ' SelectItemHandler and is routed to JumpToQuestion.
            QListf = New QuestionListForm(IsTestFinished)
            AddHandler QListf.SelectItemHandler, AddressOf JumpToQuestion
            QListf.ShowDialog()
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        End Try
    End Sub

    Private Sub JumpToQuestion(ByVal index As Integer)
        Try
            ' An index outside the question list is ignored, leaving the current question on
            ' screen.
            If index >= 0 And index < StateManager.TestState.QuestionList.Count Then
                currentIdx = index
                ShowTest()
            End If
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        End Try
    End Sub

    Private Sub TestForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Yes is the default button. Confirming saves the test options to the config file and
        ' releases the radio buttons and both browsers; answering No cancels the close.
        If MessageBox.Show("Are you sure you want to end this session and return to the start screen?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            e.Cancel = False
            StartupModule.SaveTestOption(StartupModule.ConfigFilePath)
            clearAnswers()
            wbAnswer.Dispose()
            browQuestion.Dispose()
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub ShowResult()
        Try
            Dim result As New ResultForm
            ' A Retry result from the result dialog opens the question list, so the user can jump
            ' to a question to review it.
            If result.ShowDialog = DialogResult.Retry Then
                Dim QListf As New QuestionListForm(IsTestFinished)
                AddHandler QListf.SelectItemHandler, AddressOf JumpToQuestion
                QListf.ShowDialog()
            End If
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        End Try
    End Sub

    Private Function AllQuestionAnswered() As Boolean
        ' Returns False at the first empty slot, so any unanswered question blocks completion. An
        ' empty list counts as all answered.
        For i As Integer = 0 To StateManager.TestState.SelectAnswerList.Count - 1
            If StateManager.TestState.SelectAnswerList(i) Is Nothing Then Return False
        Next
        Return True
    End Function

    Private Sub viewExplainEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picTestMode.Click
        Try
            If Me.CanViewExplain() Then ShowExplain()
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        End Try
    End Sub

    Private Sub ShowExplain()
        Dim q As CommonData.Question
        Dim imgList As List(Of CommonData.Image) = Nothing
        Try
            q = curQuestion
            imgList = New List(Of CommonData.Image)
            ' RefreshExlaination returns the explanation text and fills imgList with its images;
            ' the flag from Config decides whether images go into the HTML.
            Dim ExplanationText As String = PhotoHelper.RefreshExlaination(q, Config.ShowImgInHTMLExplainForm, imgList)
            Dim explainf As New ExplainForm(ExplanationText, imgList)
            explainf.ShowDialog()
            explainf.Dispose()
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        Finally
            ' Zeroes each image buffer before dropping it, then empties the list.
            If imgList Is Nothing = False Then
                For Each img As GroundSchool.CommonData.Image In imgList
                    If Not img.BinImage Is Nothing Then
                        Array.Clear(img.BinImage, 0, img.BinImage.Length)
                    End If
                    img.BinImage = Nothing
                Next
                imgList.Clear()
                imgList = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Learning mode always allows the explanation. Other modes allow it only once the current
    ''' question has a recorded answer.
    ''' </summary>
    Private Function CanViewExplain() As Boolean
        If StateManager.PrepareState.TestOpt.Mode = TestMode.Learning Then
            Return True
        Else
            Return (StateManager.TestState.SelectAnswerList(currentIdx) Is Nothing = False)
        End If
    End Function

    Private Sub cmdGrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b3_grade.Click
        Try
            ' With immediate grading the result opens straight away. Otherwise, unanswered
            ' questions prompt a confirmation with No as the default, and Yes marks the test
            ' finished before the results are shown.
            If StateManager.PrepareState.TestOpt.GradeImediately = False Then
                If AllQuestionAnswered() = False Then
                    If MessageBox.Show("There are some questions you haven't answered yet. Do you want to finish this test and view grade ?", "Finish", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    Else
                        IsTestFinished = True
                    End If
                End If
            End If
            ShowResult()
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        End Try
    End Sub

    ''' <summary>
    ''' Moves focus back to the form from the control whose GotFocus it handles.
    ''' </summary>
    Private Sub txtAnswer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Focus()
    End Sub
End Class
