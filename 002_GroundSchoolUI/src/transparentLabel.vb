''' <summary>
''' Draws label text without painting a background, so the parent shows through behind it. Each
''' visible paint is split into two passes by the bPaintOnce toggle. The first pass hides the label
''' and makes the parent redraw the area it covers, then shows the label again. The paint that
''' follows takes the second branch and draws the text. The Text and TextAlign setters invalidate
''' the label so that changes repaint.
''' </summary>
Public Class transparentLabel

    Private _contentAligment As ContentAlignment = ContentAlignment.TopLeft

#Region " This is part of the Infrastructure of this control which is updated when VS2003 is used. "
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            MyBase.Text = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' OnPaint draws text only for TopLeft, TopRight and TopCenter.
    ''' </summary>
    Public Overridable Property TextAlign() As System.Drawing.ContentAlignment
        Get
            Return _contentAligment
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)
            _contentAligment = Value
            Invalidate()
        End Set
    End Property
#End Region

#Region " Declaring the Capabilities of this label. "
    ''' <summary>
    ''' Leaving this empty stops the control from erasing its area, which leaves the parent's pixels
    ''' in place.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        'do nothing (don't draw a background)
    End Sub

    Private bPaintOnce As Boolean = False
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        'this forces the parent to invalidate/redraw.

        If Not bPaintOnce Then
            bPaintOnce = True
            ' Hiding the label lets the parent repaint the area uncovered; showing it again queues
            ' the paint that reaches the drawing branch.
            Visible = False
            'not as fast so should only be used when necessary
            Parent.Invalidate(Bounds)
            Parent.Update()
            Visible = True
        Else
            bPaintOnce = False
            Dim g As Graphics = e.Graphics
            Dim sb As New SolidBrush(Me.ForeColor)
            Dim sizeF As SizeF = g.MeasureString(Text, Font)

            Dim intX As Integer

            Select Case _contentAligment
                Case System.Drawing.ContentAlignment.TopLeft
                    g.DrawString(Text, Font, sb, 1, 1)
                Case System.Drawing.ContentAlignment.TopRight
                    ' Right alignment: a width of 100 with text 40 wide starts at x 60, and
                    ' centering gives (100 - 40) \ 2 = 30 using integer division.
                    intX = Width - CInt(sizeF.Width)
                    g.DrawString(Text, Font, sb, intX, 1)
                Case System.Drawing.ContentAlignment.TopCenter
                    intX = (Width - CInt(sizeF.Width)) \ 2
                    g.DrawString(Text, Font, sb, intX, 1)
            End Select
            sb.Dispose()
        End If
    End Sub


#End Region

End Class
