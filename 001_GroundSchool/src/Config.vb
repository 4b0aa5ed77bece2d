' Shared settings: data file, image and app folders, extra data folders, a warning limit, display
' flag and trigger lists.
Imports GroundSchool.CommonData

Public Class Config
    Public Shared DataFile As String
    Public Shared ImageFolder As String
    Public Shared AppFolder As String

    Public Shared DatFolders As New List(Of String)

    Public Const MaxNumberWarning As Integer = 100
    Public Shared ShowImgInHTMLExplainForm As Boolean = True

    Public Shared FavoriteQuestions As TriggerList

    Public Shared SuppressedMessages As TriggerList
End Class
