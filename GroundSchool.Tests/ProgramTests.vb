Imports System.Diagnostics
Imports System.Threading

''' <summary>
''' Runs the built program as its own Mono process and checks its log, then builds MainForm,
''' UnlockForm and the question-number warning step against the sample bank.
''' </summary>
Public Class ProgramTests

    ''' <summary>
    ''' Starts GroundSchoolUI.exe under Mono from a folder of its own, as the README's start command
    ''' does, with debug.txt beside it, and returns log.txt once it holds the awaited line.
    ''' </summary>
    Private Function StartProgram(ByVal withBank As Boolean, ByVal awaited As String) As String
        ' A fresh temp folder for each run keeps log.txt and license files from other runs out.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "groundschool-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        For Each file As String In Directory.GetFiles(Bank.Folder)
            Dim ext As String = Path.GetExtension(file)
            ' Only binaries, config and native libraries are copied, plus the .dat bank when
            ' withBank, so the no-bank case starts from the same build.
            If {".dll", ".exe", ".config", ".so"}.Contains(ext) OrElse (withBank AndAlso ext = ".dat") Then
                IO.File.Copy(file, Path.Combine(folder, Path.GetFileName(file)))
            End If
        Next
        IO.File.WriteAllText(Path.Combine(folder, "debug.txt"), "")
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(folder, "GroundSchoolUI.exe") & """")
        start.UseShellExecute = False
        start.RedirectStandardError = True
        start.WorkingDirectory = folder
        Dim text As String = ""
        Using program As Process = Process.Start(start)
            ' Polls every 250 ms for up to 60 seconds until the awaited text appears.
            Dim deadline As DateTime = DateTime.Now.AddSeconds(60)
            While DateTime.Now < deadline AndAlso Not text.Contains(awaited)
                Thread.Sleep(250)
                ' LogText opens the file with ReadWrite sharing, so it can read while the program
                ' is still writing.
                If IO.File.Exists(Path.Combine(folder, "log.txt")) Then text = Bank.LogText(folder)
            End While
            ' The program is killed once the line appears or time runs out, because otherwise it
            ' keeps running.
            If Not program.HasExited Then program.Kill()
        End Using
        Directory.Delete(folder, True)
        Return text
    End Function

    <Fact>
    Public Sub Start_WithTheSampleBankPreparesTheMainForm()
        Dim log As String = StartProgram(True, "finish load")
        Assert.Contains("GroundSchool for Pocket PC version:", log)
        Assert.Contains("Sample.dat", log)
        Assert.Contains("test image: showed", log)
        Assert.Contains("main form prepared", log)
        ' The finish-load entry's title ends with main form and the PM and VM numbers in brackets,
        ' followed directly by its Message element.
        Assert.Matches("[ ]main form +\[PM:[0-9]+, VM:[0-9]+\]</Title><Message>finish load", log)
    End Sub

    <Fact>
    Public Sub Start_WithNoBankReportsDataFileNotFound()
        Dim log As String = StartProgram(False, "Data file not found.")
        Assert.Contains("Data file not found.", log)
        ' Without a bank the program stops before it logs start load.
        Assert.DoesNotContain("start load", log)
    End Sub

    <Fact>
    Public Sub MainForm_ShowsTheBanksDateImageVersionAndBanner()
        Bank.Open()
        ' MainForm looks for banks in Config.DatFolders, so the test output is added only once.
        If Not Config.DatFolders.Contains(Bank.Folder) Then Config.DatFolders.Add(Bank.Folder)
        Dim main As New UI.MainForm
        main.Show()
        Assert.Equal("Nov 02, 2026", main.tlabDBDate.Text)
        Assert.True(main.picTestName.Visible)
        Assert.Equal("v " & UI.MainForm.AppVersionString, main.tlabVersion.Text)
        Assert.NotNull(main.picUnlock.Image)
        ' PercentSuccess stays at 70, the bank's PASSINGPERCENTAGE value.
        Assert.Equal(70, StateManager.PrepareState.PercentSuccess)
        main.Hide()
    End Sub

    <Fact>
    Public Sub UnlockForm_AWrongCodeOrAnEmptyFieldLeavesTheCopyUnregistered()
        Bank.Open()
        Dim form As New UI.UnlockForm
        form.Show()
        Assert.Equal(LicenseManager.MachineID, form.lblMachineID.Text)
        Dim licFile As String = Path.Combine(Path.GetDirectoryName(GetType(LicenseManager).Assembly.Location), "license.info")
        ' The license file is deleted so that its existence afterwards shows whether a code was
        ' stored.
        IO.File.Delete(licFile)

        ' Spaces only: Trim leaves an empty code, so nothing is registered and no file is written.
        form.txtCode.Text = "   "
        form.b3_unlock.PerformClick()
        Assert.Equal("Please enter the unlock code.", form.lblStatus.Text)
        Assert.False(IO.File.Exists(licFile))

        ' A wrong code is still saved to license.info, but the copy stays Unregistered, so the
        ' status says it does not unlock.
        form.txtCode.Text = "ABCDEF"
        form.b3_unlock.PerformClick()
        Assert.Equal("This code does not unlock the software on this device.", form.lblStatus.Text)
        Assert.True(IO.File.Exists(licFile))
        Assert.Equal(LicenseManager.RegisteredMode.Unregistered, LicenseManager.Registered)
        form.Close()
    End Sub

    <Fact>
    Public Sub QuestionNumberWarning_LoadsTheQuestionsAndRemembersDontShowAgain()
        ' Options only, with no Load, so Validate itself has to fill the question list.
        Bank.Options(TestMode.Learning, 1, 2)
        Dim warning As New UI.QuestionNumberWarningControl
        ' The label includes the warning threshold, which is 100 here.
        Assert.Contains("100", warning.Label2.Text)
        warning.chkDontShow.Checked = True
        Assert.True(warning.Validate())
        Assert.Equal(5, StateManager.TestState.QuestionList.Count)
        ' The check box sets the flag through Config.SuppressedMessages, which writes the value 1
        ' into the options' SuppressedMessagesList.
        Assert.True(Config.SuppressedMessages(SuppressiblePopupMessages.TooMuchQuestions))
        Assert.Equal({1}, StateManager.PrepareState.TestOpt.SuppressedMessagesList.ToArray())
    End Sub
End Class
