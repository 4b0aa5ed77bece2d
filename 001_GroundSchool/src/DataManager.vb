' Reads a test bank from one password-protected zip archive named by Config.DataFile, where the
' header, each question and each image are separate XML entries. LoadData opens an entry by name
' through a shared ZipFile created on first use. DeSerializeObject turns the resulting XmlDocument
' into the requested type, and the public loaders combine these two steps. LoadQuestionData writes
' image bytes to ID.jpg files in Config.ImageFolder and keeps only metadata in memory, while
' LoadTestData keeps each Image whole. Once loaded, the header and the archive stay cached in
' shared fields; Close releases the archive.
Imports System.Text
Imports System.Xml
Imports System.IO
Imports System.Xml.Serialization
Imports ICSharpCode
Imports System.Text.RegularExpressions

Imports GroundSchool.DAL
Imports GroundSchool.CommonData

Public Class DataManager

    ''' <summary>
    ''' Matches inline placeholders such as "{{Image12}}" in any letter case. Group 1 captures the
    ''' digits, here "12", which name the image entry "i12".
    ''' </summary>
    Public Shared reImages As New System.Text.RegularExpressions.Regex("{{Image(\d+)}}", System.Text.RegularExpressions.RegexOptions.Compiled Or System.Text.RegularExpressions.RegexOptions.IgnoreCase)

    Private Const ZipPwd As String = "<ZIP_PASSWORD>"
    ''' <summary>
    ''' Entry names inside the archive: with chapter 3 and question 5, String.Format gives "c3q5";
    ''' image 12 gives "i12".
    ''' </summary>
    Public Const ChapterQuestionTableName As String = "c{0}q{1}"    'chapter+question ID
    Public Const ImgTableName As String = "i{0}"                    'image ID
    Public Const DataInfoTableName As String = "DataInfo"           'datainfo.xml

    Private Shared m_DataHeader As DataInfo = Nothing
    ''' <summary>
    ''' Deserialized from the "DataInfo" entry on the first read, then cached. If LoadData throws,
    ''' the field stays Nothing and the next read tries again.
    ''' </summary>
    Public Shared ReadOnly Property DataHeader() As DataInfo
        Get
            If m_DataHeader Is Nothing Then
                m_DataHeader = DeSerializeObject(LoadData(DataManager.DataInfoTableName), GetType(DataInfo))
            End If
            Return m_DataHeader
        End Get
    End Property

    Private Shared m_zipfile As ICSharpCode.SharpZipLib.Zip.ZipFile = Nothing
    ''' <summary>
    ''' Opened on first use with the archive password; every LoadData call shares this one instance.
    ''' </summary>
    Private Shared ReadOnly Property Zip() As ICSharpCode.SharpZipLib.Zip.ZipFile
        Get
            If m_zipfile Is Nothing Then
                m_zipfile = New ICSharpCode.SharpZipLib.Zip.ZipFile(Config.DataFile)
                m_zipfile.Password = ZipPwd
            End If
            Return m_zipfile
        End Get
    End Property

    ''' <summary>
    ''' Writes ImageFolder\ID.jpg only when that file does not exist yet, so an existing file is
    ''' left unchanged.
    ''' </summary>
    Public Shared Sub saveImage(ByVal img As Image)
        Dim fn As String = Config.ImageFolder + "\" + img.ImageID.ToString + ".jpg"
        If Not System.IO.File.Exists(fn) Then
            Using stream = System.IO.File.OpenWrite(fn)
                stream.Write(img.BinImage, 0, img.BinImage.Length)
                stream.Close()
            End Using
        End If

    End Sub

    Public Shared Function LoadQuestionData(ByVal fileName As String, ByRef imgList As List(Of Image)) As Question
        Try
            Dim doc As XmlDocument = LoadData(fileName)
            Dim q As Question = DeSerializeObject(doc, GetType(Question))
            ' The "PRELOAD" marker is cleared to an empty explanation.
            If q.Explaination = "PRELOAD" Then
                q.Explaination = ""

            End If
            'search images & figs
            Dim imglink As String
            ' Figs and ExplainImgs are merged without duplicates before the inline pass. IDs that
            ' the inline pass adds to Figs later are therefore not loaded again by the second
            ' pass.
            Dim allfigs As New List(Of Integer)
            If q.Figs IsNot Nothing Then
                AddList2List(allfigs, q.Figs)
            End If
            If q.ExplainImgs IsNot Nothing Then
                AddList2List(allfigs, q.ExplainImgs)
            End If

            ' imgList is ByRef: a Nothing argument gets a new list; otherwise images are appended
            ' to the caller's list.
            If imgList Is Nothing Then
                imgList = New List(Of Image)
            End If

            Dim ms As MatchCollection = reImages.Matches(q.QuestionText)
            For Each m As Match In ms

                imglink = m.Groups(1).Value

                ' Reset before each load so that a failed lookup leaves it Nothing and the
                ' found-image branch is skipped.
                doc = Nothing
                Try
                    doc = LoadData(String.Format(DataManager.ImgTableName, imglink))
                Catch ex As Exception
                    ' Example: "{{Image12}}" becomes " image #12 not found" in the question text.
                    q.QuestionText = q.QuestionText.Replace(m.Value, " image #" + imglink + " not found")
                End Try

                If doc IsNot Nothing Then
                    Dim img As CommonData.Image = DeSerializeObject(doc, GetType(Image))
                    saveImage(img)
                    ' After the jpg is saved, the byte array is zeroed and dropped, so only
                    ' metadata stays in imgList.
                    Array.Clear(img.BinImage, 0, img.BinImage.Length)
                    img.BinImage = Nothing
                    imgList.Add(img)

                    ' Example: "{{Image12}}" becomes "[" + ImageName + "] (see in figures)", and
                    ' 12 is added to Figs.
                    q.QuestionText = q.QuestionText.Replace(m.Value, "[" + img.ImageName + "] (see in figures)")
                    If q.Figs Is Nothing Then
                        q.Figs = New List(Of Integer)
                    End If
                    q.Figs.Add(CInt(imglink))
                End If
            Next


            Try
                Dim img As Image
                Dim imgid As Integer
                Dim imgBin As Byte()
                ' For each figure, the base64 BinImage text is decoded straight from the XML and
                ' written to ID.jpg. The element is then emptied, so deserializing yields only
                ' metadata. Any failure ends this pass after logging, but the question is still
                ' returned.
                For Each imgid In allfigs

                    doc = LoadData(String.Format(DataManager.ImgTableName, imgid))

                    For Each el As XmlElement In doc.GetElementsByTagName("BinImage")
                        imgBin = Convert.FromBase64CharArray(el.InnerXml.ToCharArray, 0, el.InnerXml.Length)

                        Using stream = System.IO.File.OpenWrite(Config.ImageFolder + "\" + imgid.ToString() + ".jpg")
                            stream.Write(imgBin, 0, imgBin.Length)
                            stream.Close()
                        End Using
                        imgBin = Nothing
                        el.InnerXml = ""
                    Next

                    img = DeSerializeObject(doc, GetType(Image))
                    img.BinImage = Nothing
                    imgList.Add(img)
                Next
            Catch ex As Exception
                debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            End Try

            Return q
        Catch ex As Exception
            ' Any failure outside the image pass returns Nothing without logging.
            Return Nothing
        End Try
    End Function

    Public Shared Sub LoadTestData(ByVal qNameList As List(Of String), ByVal loadFig As Boolean, ByRef qList As List(Of Question), ByRef imgList As List(Of Image))
        Try
            Dim doc As XmlDocument

            ' qList is always replaced, so anything the caller passed in is discarded.
            qList = New List(Of Question)

            Dim allfigs As New List(Of Integer)


            For Each s As String In qNameList
                ' A question that fails to load or deserialize is skipped silently, and the loop
                ' moves on.
                Try
                    doc = LoadData(s)
                    Dim q As Question = DeSerializeObject(doc, GetType(Question))

                    ' Without loadFig, questions that have figures are left out. ExplainImgs IDs
                    ' are still collected for every question that loaded, whether included or not.
                    If loadFig = False AndAlso q.Figs IsNot Nothing AndAlso q.Figs.Count <> 0 Then
                    Else
                        qList.Add(q)
                    End If

                    If loadFig AndAlso q.Figs IsNot Nothing Then
                        AddList2List(allfigs, q.Figs)
                    End If

                    If q.ExplainImgs IsNot Nothing Then
                        AddList2List(allfigs, q.ExplainImgs)
                    End If

                Catch ex As Exception

                End Try

            Next


            ' Images are deserialized whole, bytes included. A missing image entry throws; it is
            ' logged and passed on to the caller.
            imgList = New List(Of Image)


            Dim img As Image
            For Each fIndex As Integer In allfigs
                doc = LoadData(String.Format(DataManager.ImgTableName, fIndex))

                img = DeSerializeObject(doc, GetType(Image))
                imgList.Add(img)
            Next

        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            Throw ex
        Finally

        End Try

    End Sub


    ''' <summary>
    ''' Removes only the first matching string and reports whether one was found.
    ''' </summary>
    Private Shared Function PopStringFromList(ByVal lst As List(Of String), ByVal name As String) As Boolean
        Dim i As Integer
        For i = 0 To lst.Count - 1
            If lst(i) = name Then
                lst.RemoveAt(i)
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Appends values that are not already present and keeps their order. Example: [1,2] plus
    ''' [2,3,3] gives [1,2,3].
    ''' </summary>
    Private Shared Sub AddList2List(ByVal lstMain As List(Of Integer), ByVal lst2Add As List(Of Integer))
        For Each val As Integer In lst2Add
            If Not IntExsitInList(lstMain, val) Then
                lstMain.Add(val)
            End If
        Next
    End Sub

    Private Shared Function IntExsitInList(ByVal lst As List(Of Integer), ByVal val As Integer) As Boolean
        For Each valExist As Integer In lst
            If valExist = val Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' A name with no entry raises loggedException. Any error is logged and rethrown, so each
    ''' caller decides whether to skip or fail. The entry stream is closed in Finally whether or not
    ''' loading succeeded.
    ''' </summary>
    Private Shared Function LoadData(ByVal name As String) As XmlDocument
        Dim dr As IO.Stream = Nothing
        Try
            Dim ze As ICSharpCode.SharpZipLib.Zip.ZipEntry = Zip.GetEntry(name)
            If ze Is Nothing Then
                Throw New loggedException(String.Format("Invalid data file. {0} not found.", name))
            End If
            dr = Zip.GetInputStream(ze)

            Dim doc As New XmlDocument()
            doc.Load(dr)

            Return doc

        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            Throw ex
        Finally
            If dr IsNot Nothing Then
                dr.Close()
            End If
            GC.Collect()
        End Try
    End Function

    ''' <summary>
    ''' Deserializes from the OuterXml text, not from the document's nodes. It returns an Object
    ''' that callers assign to their typed variable, and it builds a new XmlSerializer on every
    ''' call.
    ''' </summary>
    Private Shared Function DeSerializeObject(ByVal doc As XmlDocument, ByVal objType As System.Type)
        Dim xs As XmlSerializer = New XmlSerializer(objType)
        Dim strreader As New IO.StringReader(doc.OuterXml)
        Return xs.Deserialize(strreader)
    End Function


    ''' <summary>
    ''' Any error while closing the archive is swallowed.
    ''' </summary>
    Public Shared Sub Close()
        Try
            If Not m_zipfile Is Nothing Then
                m_zipfile.Close()
            End If
        Catch
        End Try
    End Sub


End Class
