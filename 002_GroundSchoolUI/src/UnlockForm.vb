''' <summary>
''' Shows the machine ID the user quotes to get an unlock code, and registers the code typed in.
''' </summary>
Public Class UnlockForm

    Public Shared Sub ShowUnlockForm()
        Dim frm As New UnlockForm
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblMachineID.Text = LicenseManager.MachineID
    End Sub

    Private Sub b3_unlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b3_unlock.Click
        Dim code As String = txtCode.Text.Trim
        ' An empty field registers nothing.
        If code = String.Empty Then
            lblStatus.Text = "Please enter the unlock code."
            Exit Sub
        End If
        Try
            Cursor.Current = Cursors.WaitCursor
            LicenseManager.Register(code)
            If LicenseManager.Registered = LicenseManager.RegisteredMode.Registered Then
                lblStatus.Text = "Thank you, the software is now registered."
            Else
                lblStatus.Text = "This code does not unlock the software on this device."
            End If
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            lblStatus.Text = "Error : " & UnknownExceptionMessage(ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
End Class
