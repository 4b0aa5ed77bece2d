' Stand-in for OpenNETCF.Windows.Forms (a device framework library no registry serves): screen
' figures of the display the program runs on, DoEvents and PictureBox2 hand on to Windows Forms.
Namespace OpenNETCF.Windows.Forms
    Public Class SystemInformation2
        Public Shared ReadOnly Property PrimaryMonitorSize() As System.Drawing.Size
            Get
                Return System.Windows.Forms.SystemInformation.PrimaryMonitorSize
            End Get
        End Property

        Public Shared ReadOnly Property WorkingArea() As System.Drawing.Rectangle
            Get
                Return System.Windows.Forms.SystemInformation.WorkingArea
            End Get
        End Property

        Public Shared ReadOnly Property HorizontalScrollBarArrowWidth() As Integer
            Get
                Return System.Windows.Forms.SystemInformation.HorizontalScrollBarArrowWidth
            End Get
        End Property

        Public Shared ReadOnly Property VerticalScrollBarWidth() As Integer
            Get
                Return System.Windows.Forms.SystemInformation.VerticalScrollBarWidth
            End Get
        End Property
    End Class

    Public Class Application2
        Public Shared Sub DoEvents()
            System.Windows.Forms.Application.DoEvents()
        End Sub
    End Class

    Public Class PictureBox2
        Inherits System.Windows.Forms.PictureBox
    End Class
End Namespace
