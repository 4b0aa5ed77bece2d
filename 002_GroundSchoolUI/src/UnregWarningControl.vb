' Validating this step loads the test data under a wait cursor, and clicking the unlock picture
' opens the unlock form, then advances the parent form only if registration succeeded.
Imports GroundSchool.BizLayer

Public Class UnregWarningControl
    Implements IPrepareUserControl

    Private parentForm As PrepareTestForm


    Public Function Validate() As Boolean Implements IPrepareUserControl.Validate
        Try

            Cursor.Current = Cursors.WaitCursor


            Call StateManager.LoadTestData()


            Return (True)

        Catch ex As Exception
            ' The exception is logged and rethrown, so the caller sees the failure rather than a
            ' False result.
            Call debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")

            Throw (ex)

        Finally
            Cursor.Current = Cursors.Default

        End Try


    End Function


    Private Sub picUnlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picUnlock.Click

        UI.UnlockForm.ShowUnlockForm()

        ' If still unregistered, nothing happens and the user stays on this step.
        If LicenseManager.Registered = LicenseManager.RegisteredMode.Registered Then

            parentForm.Proceed()

        End If


    End Sub


    Public Sub New(ByVal parentForm As PrepareTestForm)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.parentForm = parentForm


    End Sub
End Class
