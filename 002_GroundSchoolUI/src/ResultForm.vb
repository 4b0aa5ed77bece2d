' Counts correct, incorrect and unanswered entries in the shared answer list, shows the totals and
' a rounded percentage, and picks a pass or fail icon against PrepareState.PercentSuccess. The
' question-list button closes the form with a Retry result for the caller to act on.
Imports System
Imports System.Windows.Forms
Imports System.Drawing

Public Class ResultForm
    Inherits System.Windows.Forms.Form


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ShowResult()
    End Sub
    Private Sub ShowResult()
        Dim correctAnswer As Integer = 0
        Dim incorrectAnswer As Integer = 0
        Dim notAnswered As Integer = 0
        ' A Nothing entry counts as unanswered.
        For Each answer As CommonData.Answer In StateManager.TestState.SelectAnswerList
            If answer Is Nothing Then
                notAnswered += 1
            ElseIf answer.IsCorrect Then
                correctAnswer += 1
            Else
                incorrectAnswer += 1

            End If
        Next
        lblCorrect.Text = String.Format("Correct: {0}", correctAnswer)
        lblIncorrect.Text = String.Format("Incorrect: {0}", incorrectAnswer)
        lblNotAnswered.Text = String.Format("Not Answered: {0}", notAnswered)

        ' The percentage is over all entries, including unanswered ones; for example, 7 correct
        ' out of 9 gives 77.78, which rounds to 78.
        Dim percent As Integer = CInt(Math.Round(correctAnswer * 100 / (StateManager.TestState.SelectAnswerList.Count)))
        lblResult.Text = String.Format("{0}%", percent)

        ' Reaching the threshold exactly counts as a pass and shows image 0; anything below shows
        ' image 1.
        If percent >= StateManager.PrepareState.PercentSuccess Then
            picIcon.Image = Me.imgListAnswerMode.Images(0)
        Else
            picIcon.Image = Me.imgListAnswerMode.Images(1)
        End If

    End Sub


    Private Sub cmdQuestionList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles b3_qlist.Click
        ' Retry is the signal the caller gets when the question-list button is used rather than a
        ' normal close.
        Me.DialogResult = Windows.Forms.DialogResult.Retry
        Me.Close()
    End Sub
End Class
