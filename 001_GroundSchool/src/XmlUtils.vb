' Saves an object to an XML file with XmlSerializer, using the object's runtime type, and reads an
' object of a given type back. Both methods log any exception and rethrow it. Both close the
' writer or reader and the stream in Finally.
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Text
Imports System.IO
Public Class XmlUtils

    Public Shared Sub Serialize2XmlFile(ByVal fileName As String, ByVal obj As Object)
        Dim fileStream As FileStream = Nothing
        Dim xmlTextWriter As XmlTextWriter = Nothing
        Dim xmlSerializer As XmlSerializer

        Try
            xmlSerializer = New XmlSerializer(obj.GetType)
            ' FileMode.Create replaces an existing file or creates a new one.
            fileStream = New FileStream(fileName, FileMode.Create)
            ' A UTF8Encoding built without arguments writes no byte order mark.
            xmlTextWriter = New XmlTextWriter(fileStream, New UTF8Encoding)
            xmlSerializer.Serialize(xmlTextWriter, obj)
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            Throw
        Finally
            ' The writer is closed before the stream, so buffered output is flushed first.
            If xmlTextWriter IsNot Nothing Then xmlTextWriter.Close()
            If fileStream IsNot Nothing Then fileStream.Close()
        End Try
    End Sub

    Public Shared Function DeSerializeXmlFile(ByVal fileName As String, ByVal type As Type) As Object
        Dim fileStream As FileStream = Nothing
        Dim xmlReader As XmlReader = Nothing
        Dim xmlSerializer As XmlSerializer

        Try
            xmlSerializer = New XmlSerializer(type)
            fileStream = New FileStream(fileName, FileMode.Open)
            Dim textReader As New XmlTextReader(fileStream)
            ' With no resolver, external DTDs and entities are not fetched.
            textReader.XmlResolver = Nothing
            xmlReader = textReader
            ' The caller casts the result to the expected type. Finally still closes the reader
            ' and stream after the Return.
            Return xmlSerializer.Deserialize(xmlReader)
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            Throw
        Finally
            If xmlReader IsNot Nothing Then xmlReader.Close()
            If fileStream IsNot Nothing Then fileStream.Close()
        End Try
    End Function
End Class
