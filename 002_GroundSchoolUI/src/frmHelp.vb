Imports GroundSchool.DataManager
Imports System.Text

Public Class frmHelp
    Sub New()
        InitializeComponent()
        Dim content As New StringBuilder
        content.Append("<table width=240 border=0 cellpadding=0 cellspacing=0><tr><td>")

        Try
            content.Append(DataHeader.GetConstantByName("GSPPCHELP").ConstValue)
        Catch EX As Exception
            ' Lookup failures are logged rather than rethrown, so the form still opens with the
            ' fallback text.
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            'Or resource string
            content.Append("<center>&copy; Copyright 2006<br><b>Contoso Flight Training</b></center>")
        End Try

        content.Append("</td></tr></table>")
        wb_Content.DocumentText = content.ToString

    End Sub

End Class
