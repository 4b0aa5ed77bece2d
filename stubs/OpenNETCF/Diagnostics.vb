' Stand-in for OpenNETCF.Diagnostics (a device framework library no registry serves): EventLog
' appends its entries to a file, Stopwatch hands on to System.Diagnostics.Stopwatch.
Imports System.IO

Namespace OpenNETCF.Diagnostics
    Public Enum EventLogWriterType
        XML
    End Enum

    Public Class EventLog
        Private ReadOnly _path As String
        Private ReadOnly _source As String

        Public Sub New(ByVal log As String, ByVal source As String, ByVal path As String, ByVal fileName As String, ByVal writerType As EventLogWriterType)
            _source = source
            _path = System.IO.Path.Combine(path.Replace("\", System.IO.Path.DirectorySeparatorChar), fileName)
        End Sub

        Public Sub WriteEntry(ByVal title As String, ByVal message As String)
            WriteEntry(title, message, System.Diagnostics.EventLogEntryType.Information)
        End Sub

        Public Sub WriteEntry(ByVal title As String, ByVal message As String, ByVal type As System.Diagnostics.EventLogEntryType)
            Dim entry As New System.Xml.Linq.XElement("Entry", New System.Xml.Linq.XAttribute("Source", _source), New System.Xml.Linq.XAttribute("Type", type.ToString()), New System.Xml.Linq.XAttribute("Time", DateTime.Now.ToString("o")), New System.Xml.Linq.XElement("Title", title), New System.Xml.Linq.XElement("Message", message))
            File.AppendAllText(_path, entry.ToString(System.Xml.Linq.SaveOptions.DisableFormatting) & Environment.NewLine)
        End Sub

        Public Sub Clear()
            File.WriteAllText(_path, String.Empty)
        End Sub
    End Class

    Public Class Stopwatch
        Private ReadOnly _watch As New System.Diagnostics.Stopwatch()

        Public Shared Function StartNew() As Stopwatch
            Dim sw As New Stopwatch()
            sw.Start()
            Return sw
        End Function

        Public Sub Start()
            _watch.Start()
        End Sub

        Public Sub [Stop]()
            _watch.Stop()
        End Sub

        Public Sub Reset()
            _watch.Reset()
        End Sub

        Public ReadOnly Property ElapsedMilliseconds() As Long
            Get
                Return _watch.ElapsedMilliseconds
            End Get
        End Property

        Public ReadOnly Property ElapsedTicks() As Long
            Get
                Return _watch.ElapsedTicks
            End Get
        End Property
    End Class
End Namespace
