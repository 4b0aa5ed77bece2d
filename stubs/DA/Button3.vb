' Stand-in for DA.Button3, an image button from a library no registry serves. It is a Button (Click,
' and a DialogResult that closes a modal form), drawn with BackgroundImage, ActiveBackgroundImage
' while pressed and DisabledBackgroundImage while disabled.
Imports System.Drawing
Imports System.Windows.Forms

Namespace DA
    Public Class Button3
        Inherits System.Windows.Forms.Button

        Private _pressed As Boolean

        Public Property ActiveBackColor As Color
        Public Property ActiveBackgroundImage As Image
        Public Property ActiveBorderColor As Color
        Public Property ActiveForeColor As Color
        Public Property BorderColor As Color
        Public Property BorderStyle As BorderStyle
        Public Property DisabledBackColor As Color
        Public Property DisabledBackgroundImage As Image
        Public Property DisabledBorderColor As Color
        Public Property DisabledForeColor As Color
        Public Property HideFocusBorder As Boolean
        Public Property TransparentImage As Boolean

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            _pressed = True
            Invalidate()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            _pressed = False
            Invalidate()
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim img As Image = BackgroundImage
            If Not Enabled AndAlso DisabledBackgroundImage IsNot Nothing Then img = DisabledBackgroundImage
            If _pressed AndAlso ActiveBackgroundImage IsNot Nothing Then img = ActiveBackgroundImage
            If img Is Nothing Then
                MyBase.OnPaint(e)
            Else
                e.Graphics.Clear(If(_pressed, ActiveBackColor, BackColor))
                e.Graphics.DrawImage(img, ClientRectangle)
            End If
        End Sub
    End Class
End Namespace
