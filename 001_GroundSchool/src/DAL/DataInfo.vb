' Header of a test bank deserialized from XML: chapters, text constants, test and group names,
' export time and a title image. The two dictionaries are left out of XML and map a chapter ID or
' a constant name to a position in its list. They start empty, and GetChapter or GetConstantByName
' rebuild them whenever their count differs from the list's. GroupHash returns a fixed value
' chosen from the lowercased test name.
Imports GroundSchool.CommonData
Imports System.Xml.Serialization

Namespace DAL
Public Class DataInfo
    Public ChapterList As List(Of Chapter)
    Public TestName As String
    Public GroupName As String
    Public ExportTime As DateTime
    Public TestNameImg() As Byte
    Public TextConsts As List(Of TextConst)

    <XmlIgnoreAttribute()> _
    Public TextConstsNames As Dictionary(Of String, Integer)

    <XmlIgnoreAttribute()> _
    Public ChapterIDs As Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' LCase makes the match case-insensitive, but otherwise the text must match exactly, so any
    ''' extra spaces fall through to the default value.
    ''' </summary>
    Public ReadOnly Property GroupHash() As String
        Get

            Dim tName As String = LCase(TestName)
            If tName = "parachute rigger" Then

                Return "<GROUP_HASH_PARACHUTE_RIGGER>"
            ElseIf tName = "private pilot airplane" Then
                Return "<GROUP_HASH_PRIVATE_PILOT_AIRPLANE>"
            Else
                Return "<GROUP_HASH_DEFAULT>"
            End If

        End Get
    End Property

    ''' <summary>
    ''' Both constructors call this, so the lists and indexes are not Nothing after construction;
    ''' XmlSerializer uses the parameterless constructor.
    ''' </summary>
    Public Sub init()
        ChapterList = New List(Of Chapter)
        TextConsts = New List(Of TextConst)
        TextConstsNames = New Dictionary(Of String, Integer)
        ChapterIDs = New Dictionary(Of Integer, Integer)
    End Sub

    Public Sub New()
        Me.TestName = String.Empty
        init()
    End Sub

    Public Sub New(ByVal testBankName As String)
        Me.TestName = String.Empty
        Me.TestName = testBankName
        init()
    End Sub

    ''' <summary>
    ''' Maps each chapter ID to its position in ChapterList. A duplicate ID makes Dictionary.Add
    ''' throw; the exception is logged and rethrown, which leaves the map partly filled.
    ''' </summary>
    Public Sub scanChapters()
        Try
            Dim i As Integer = 0

            ChapterIDs.Clear()

            debugLog.Add2Log("ChapterList.count=" + ChapterList.Count.ToString(), "Chapter.scanChapter")
            For Each ch As Chapter In ChapterList
                debugLog.Add2Log("adding " + ch.Name + "[" + ch.ID.ToString() + "]", "Chapter.scanChapter")
                ChapterIDs.Add(ch.ID, i)
                i += 1
            Next

        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Chapter.scanChapter")
            Throw ex
        End Try
        GC.Collect()
    End Sub

    Public Function GetChapter(ByVal chapterID As Integer) As Chapter
        If ChapterList.Count = 0 Then
            Return Nothing
        End If

        ' Staleness is judged by count alone. After an edit that keeps the count the same, the map
        ' is not rebuilt here. An ID that is not in the map throws KeyNotFoundException.
        If ChapterList.Count <> ChapterIDs.Count Then
            scanChapters()
        End If

        Return ChapterList(ChapterIDs(chapterID))
    End Function


    ''' <summary>
    ''' Maps each constant name to its list position. A duplicate name throws from Dictionary.Add,
    ''' and nothing here catches it.
    ''' </summary>
    Public Sub scanConstants()
        Dim i As Integer = 0

        TextConstsNames.Clear()

        For Each ch As TextConst In TextConsts
            TextConstsNames.Add(ch.ConstName, i)
            i += 1
        Next
    End Sub

    Public Function GetConstantByName(ByVal constantName As String) As TextConst
        If TextConsts.Count = 0 Then
            Return Nothing
        End If

        If TextConsts.Count <> TextConstsNames.Count Then
            scanConstants()
        End If

        ' Same count-based rebuild as GetChapter; an unknown name throws KeyNotFoundException.
        Return TextConsts(TextConstsNames(constantName))
    End Function


End Class
End Namespace
