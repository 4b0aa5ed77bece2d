' Lets the user pick one of the owner form's data files from a combo box and loads that file into
' the owner form. The combo box is filled in the same order as datFiles, so the selected index
' maps straight back to a FileInfo. The selection is processed once, either from the button or, if
' that never happened, when the form closes.
Imports System.IO
Imports System.Diagnostics.Debug
Imports GroundSchool.BizLayer


Public Class SelectDataFileForm
    Dim ownerMainForm As MainForm
    Dim fileSelected As Boolean = False

    Public Sub New(ByVal mainFormInstance As MainForm)
        debugLog.Add2Log("start load", "SelectDataFileForm")
        InitializeComponent()
        Me.ownerMainForm = mainFormInstance
        'Populate combo box with list of available data files
        cbFileList.Items.Clear()
        Dim fn As FileInfo
        For Each fn In mainFormInstance.datFiles
            cbFileList.Items.Add(Path.GetFileNameWithoutExtension(fn.Name))
        Next
        ' With an empty datFiles list this throws, because index 0 must exist.
        cbFileList.SelectedIndex = 0
        debugLog.Add2Log("finish load", "SelectDataFileForm")
    End Sub
    Private Sub SelectDataFileForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

    End Sub
    Public Sub processDatSelection()

        Cursor.Current = Cursors.WaitCursor
        If ownerMainForm.LoadDataFile(ownerMainForm.datFiles(cbFileList.SelectedIndex).FullName) Then
            ownerMainForm.formPrepare()
            debugLog.Add2Log("main form prepared", "SelectDataFileForm")
        Else
            ' Abort tells whoever shows this dialog that loading failed; the main form is then not
            ' prepared.
            Me.DialogResult = DialogResult.Abort
        End If

        Cursor.Current = Cursors.Default
        fileSelected = True
    End Sub
    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        processDatSelection()
    End Sub

    Private Sub SelectDataFileForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing the form without pressing the button still loads the currently selected file.
        If Not fileSelected Then processDatSelection()
    End Sub
End Class
