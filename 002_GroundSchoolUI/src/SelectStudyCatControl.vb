''' <summary>
''' Lets the user pick study chapters from a list of checkboxes and stores the choice in
''' StateManager.PrepareState.TestOpt.SelectChapters. The constructor stores the owning form, then
''' Init builds one checkbox per chapter in DataHeader.ChapterList, naming each with the chapter ID.
''' LoadOldConfig then re-ticks the boxes whose ID matches a chapter already in the shared list.
''' Validate rebuilds that list from the ticked boxes by parsing each checkbox name back into an ID,
''' and it returns False when none is ticked. The unlock picture shows the license state and is
''' refreshed after the unlock dialog closes.
''' </summary>
Public Class SelectStudyCatControl
    Implements IPrepareUserControl

    Public Function Validate() As Boolean Implements IPrepareUserControl.Validate
        Try
            If Not StateManager.PrepareState.TestOpt.SelectChapters Is Nothing Then
                StateManager.PrepareState.TestOpt.SelectChapters.Clear()
                StateManager.PrepareState.TestOpt.SelectChapters = Nothing
            End If
            ' The list is replaced as a whole, so chapters unticked since an earlier pass do not
            ' remain selected.
            StateManager.PrepareState.TestOpt.SelectChapters = New List(Of DAL.Chapter)
            Dim c As CheckBox
            ' Each panel control is treated as a CheckBox named with a chapter ID, as Init creates
            ' them; any other control type fails the cast and reaches the generic handler.
            For Each c In panelCatList.Controls
                If c.Checked Then
                    ' Integer.Parse reverses Init's chap.ID.ToString naming, so a box named "12"
                    ' looks up chapter 12.
                    Dim selChapter As DAL.Chapter = DataHeader.GetChapter(Integer.Parse(c.Name))
                    StateManager.PrepareState.TestOpt.SelectChapters.Add(selChapter)
                    'debug info
                    debugLog.Add2Log("Adding " & selChapter.Name, "Chapters.Proceed")
                End If
            Next
            If StateManager.PrepareState.TestOpt.SelectChapters.Count = 0 Then
                MessageBox.Show("Please select at least one study category to proceed.")
                Return False
            End If
            Return True
        Catch exp As System.OutOfMemoryException
            ' Memory exhaustion gets its own message; every other failure is logged and reported
            ' through UnknownExceptionMessage, and both return False.
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(exp), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation." & _
                            " Please try again or perform a soft reset of your device to attempt to free up some memory.")
            Return False
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & UnknownExceptionMessage(ex))
            Return False
        End Try
    End Function

    Private Sub Init()
        ' Layout is suspended while the checkboxes are added and sized, and the Finally resumes it
        ' even when building fails.
        Me.SuspendLayout()
        Try
            Dim lst As List(Of GroundSchool.DAL.Chapter)
            Dim intControlIndex As Integer
            Dim topLoc As Integer
            Dim intControlWidth As Integer
            ' Images(0) marks the registered state and Images(1) the unregistered one;
            ' picUnlock_Click uses the same mapping.
            If LicenseManager.Registered = LicenseManager.RegisteredMode.registered Then
                picUnlock.Image = ownerForm.ilRegStatus.Images(0)
            Else
                picUnlock.Image = ownerForm.ilRegStatus.Images(1)
            End If
            lst = DataHeader.ChapterList

            intControlIndex = 0
            ' Clearing first means a repeated build does not leave duplicate checkboxes.
            panelCatList.Controls.Clear()
            topLoc = 5
            ' Extra width added to each measured text width, scaled by screenResolutionRatio2qVga;
            ' for example, a ratio of 1.5 gives 45.
            intControlWidth = Convert.ToInt32(screenResolutionRatio2qVga * 30)

            For intControlIndex = 0 To lst.Count - 1
                Dim chkBox As CheckBox
                Dim chap As GroundSchool.DAL.Chapter
                chap = lst.Item(intControlIndex)
                chkBox = New CheckBox
                ' The chapter ID in Name is the key that Validate parses and LoadOldConfig
                ' matches.
                chkBox.Name = chap.ID.ToString
                chkBox.Text = chap.Name.ToString
                ' Adding the box to the panel first lets it take the panel's inherited font, which
                ' MeasureString uses below.
                panelCatList.Controls.Add(chkBox)
                'Set Control properties
                'Autosize the width of check boxes
                With Me.CreateGraphics
                    ' For example, text 80 wide with an extra width of 30 gives a 110-wide box;
                    ' the height is the text height plus 5.
                    chkBox.Width = CInt(.MeasureString(chkBox.Text, chkBox.Font).Width) + intControlWidth
                    chkBox.Height = CInt(.MeasureString(chkBox.Text, chkBox.Font).Height) + 5
                    .Dispose()
                End With

                chkBox.Left = 5
                chkBox.Top = topLoc
                ' Boxes stack down the panel with a 2-pixel gap; a first box at 5 with height 20
                ' puts the next one at 27.
                topLoc = topLoc + chkBox.Height + 2
            Next
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            Throw ex
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    Private Sub LoadOldConfig()
        Try
            ' When no earlier selection exists, or the list is empty, every box stays unticked.
            If Not StateManager.PrepareState.TestOpt.SelectChapters Is Nothing AndAlso StateManager.PrepareState.TestOpt.SelectChapters.Count > 0 Then
                Dim chk As CheckBox
                Dim ch As GroundSchool.DAL.Chapter
                For Each chk In panelCatList.Controls
                    For Each ch In StateManager.PrepareState.TestOpt.SelectChapters
                        ' Every checkbox is compared with every saved chapter by its ID string.
                        If ch.ID.ToString() = chk.Name Then
                            chk.Checked = True
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            Throw ex
        End Try
    End Sub

    Private ownerForm As PrepareTestForm
    Public Sub New(ByVal parentForm As PrepareTestForm)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ownerForm = parentForm
        ' ownerForm must be set before Init reads its image list, and Init must run before
        ' LoadOldConfig because it creates the boxes that are ticked.
        Init()
        LoadOldConfig()
    End Sub

    Private Sub picUnlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picUnlock.Click
        ' The license state is read again once the dialog returns, so the icon reflects any unlock
        ' done there.
        UnlockForm.ShowUnlockForm()
        If LicenseManager.Registered = LicenseManager.RegisteredMode.registered Then
            picUnlock.Image = ownerForm.ilRegStatus.Images(0)
        Else
            Me.picUnlock.Image = ownerForm.ilRegStatus.Images(1)
        End If
    End Sub

End Class
