' Holds the settings StateManager reads to build a test, plus lists of suppressed message IDs and
' favorite question IDs.
Imports GroundSchool.DAL

Public Class TestOption

    Public Mode As TestMode
    Public TotalQuestions As Integer
    Public IsShuffle As Boolean
    Public WithOutFig As Boolean
    Public GradeImediately As Boolean
    Public SelectChapters As List(Of Chapter)
    Public SuppressedMessagesList As New List(Of Integer)

    Public FavoriteQuestionsList As New List(Of Integer)

End Class
