' Stand-in for WebBrowser.WebBrowserPanel, a browser control from a library no registry serves: a
' panel filled by the System.Windows.Forms.WebBrowser it exposes as WebBrowser.
Namespace WebBrowser
    Public Class WebBrowserPanel
        Inherits System.Windows.Forms.Panel

        Private ReadOnly _browser As New System.Windows.Forms.WebBrowser()

        Public Sub New()
            _browser.Dock = System.Windows.Forms.DockStyle.Fill
            Controls.Add(_browser)
        End Sub

        Public ReadOnly Property WebBrowser() As System.Windows.Forms.WebBrowser
            Get
                Return _browser
            End Get
        End Property
    End Class
End Namespace
