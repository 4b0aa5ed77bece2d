' Builds a list view with one numbered row for each question in the current test and lets the user
' jump to a question by activating its row. The rows come from the shared StateManager.TestState
' and PrepareState and are built once, in the constructor. Activating a row raises
' SelectItemHandler with the row's zero-based index, and the form then closes.
Imports System
Imports System.Windows.Forms
Imports System.Drawing


Public Class QuestionListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The index is zero-based and matches positions in both QuestionList and SelectAnswerList.
    ''' </summary>
    Public Delegate Sub SelectItem(ByVal index As Integer)
    Public Event SelectItemHandler As SelectItem
    Dim isTestFinished As Boolean

    Public Sub New(ByVal finished As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ShowQuestionsList()
        isTestFinished = finished
    End Sub
    ''' <summary>
    ''' answerList is read by the same index as QuestionList, so both lists are expected to have the
    ''' same length.
    ''' </summary>
    Private Sub ShowQuestionsList()
        Try
            lstQuestions.Items.Clear()

            Dim listObj As System.Windows.Forms.ListViewItem
            Dim answerList As List(Of CommonData.Answer) = StateManager.TestState.SelectAnswerList
            For i As Integer = 0 To StateManager.TestState.QuestionList.Count - 1
                ' Row text is one-based, so i = 0 shows "1".
                listObj = New ListViewItem((i + 1).ToString)
                ' Favorite questions get amber text whatever their background colour is.
                If Config.FavoriteQuestions(StateManager.TestState.QuestionList(i).QuestionID) Then listObj.ForeColor = Color.FromArgb(255, 204, 51)
                ' In Exam mode every row stays white, so answer state is never shown during an
                ' exam.
                If StateManager.PrepareState.TestOpt.Mode = TestMode.Exam Then
                    listObj.BackColor = Color.White
                ElseIf StateManager.PrepareState.TestOpt.GradeImediately Then
                    If answerList(i) Is Nothing Then
                        listObj.BackColor = Color.White 'No answer at all
                    ElseIf answerList(i).IsCorrect Then
                        listObj.BackColor = Color.Green  'Correct Answer
                    Else
                        listObj.BackColor = Color.Red 'Incorrect Answer
                    End If
                Else
                    ' Without immediate grading, answered rows turn blue, which shows only that an
                    ' answer exists and not whether it is right.
                    If answerList(i) Is Nothing Then
                        listObj.BackColor = Color.White 'No answer at all
                    Else
                        listObj.BackColor = Color.Blue  'Answered
                    End If

                End If
                lstQuestions.Items.Add(listObj)
            Next
        Catch ex As System.OutOfMemoryException
            ' Errors are logged and reported, and any rows already added stay in the list.
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & UnknownExceptionMessage(ex))
        End Try

    End Sub


    Private Sub lstQuestions_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstQuestions.ItemActivate
        Try
            ' Only the first selected index is used; if nothing is selected, the lookup throws and
            ' the error is reported instead.
            RaiseEvent SelectItemHandler(lstQuestions.SelectedIndices(0))
        Catch ex As System.OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & UnknownExceptionMessage(ex))
        Finally
            ' The form closes whether or not raising the event succeeded.
            Me.Close()
        End Try
    End Sub
End Class
