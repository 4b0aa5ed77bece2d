<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrepareTestForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrepareTestForm))
        Me.panContent = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.picRight = New System.Windows.Forms.PictureBox
        Me.picLeft = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.b3_right = New DA.Button3
        Me.b3_left = New DA.Button3
        Me.ilRegStatus = New System.Windows.Forms.ImageList
        Me.SuspendLayout()
        '
        'panContent
        '
        Me.panContent.Location = New System.Drawing.Point(0, 44)
        Me.panContent.Name = "panContent"
        Me.panContent.Size = New System.Drawing.Size(240, 214)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(240, 44)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'picRight
        '
        Me.picRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picRight.Image = CType(resources.GetObject("picRight.Image"), System.Drawing.Image)
        Me.picRight.Location = New System.Drawing.Point(0, 258)
        Me.picRight.Name = "picRight"
        Me.picRight.Size = New System.Drawing.Size(240, 36)
        Me.picRight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'picLeft
        '
        Me.picLeft.Image = CType(resources.GetObject("picLeft.Image"), System.Drawing.Image)
        Me.picLeft.Location = New System.Drawing.Point(76, 257)
        Me.picLeft.Name = "picLeft"
        Me.picLeft.Size = New System.Drawing.Size(32, 30)
        Me.picLeft.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(114, 257)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(26, 36)
        Me.PictureBox3.Visible = False
        '
        'b3_right
        '
        Me.b3_right.ActiveBackColor = System.Drawing.Color.Black
        Me.b3_right.ActiveBackgroundImage = CType(resources.GetObject("b3_right.ActiveBackgroundImage"), System.Drawing.Image)
        Me.b3_right.ActiveBorderColor = System.Drawing.Color.Black
        Me.b3_right.ActiveForeColor = System.Drawing.Color.White
        Me.b3_right.BackgroundImage = CType(resources.GetObject("b3_right.BackgroundImage"), System.Drawing.Image)
        Me.b3_right.BorderColor = System.Drawing.Color.Black
        Me.b3_right.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.b3_right.DialogResult = System.Windows.Forms.DialogResult.None
        Me.b3_right.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.b3_right.DisabledBackgroundImage = Nothing
        Me.b3_right.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.b3_right.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.b3_right.HideFocusBorder = True
        Me.b3_right.Location = New System.Drawing.Point(213, 267)
        Me.b3_right.Name = "b3_right"
        Me.b3_right.Size = New System.Drawing.Size(18, 19)
        Me.b3_right.TabIndex = 5
        Me.b3_right.TransparentImage = True
        '
        'b3_left
        '
        Me.b3_left.ActiveBackColor = System.Drawing.Color.Black
        Me.b3_left.ActiveBackgroundImage = CType(resources.GetObject("b3_left.ActiveBackgroundImage"), System.Drawing.Image)
        Me.b3_left.ActiveBorderColor = System.Drawing.Color.Black
        Me.b3_left.ActiveForeColor = System.Drawing.Color.White
        Me.b3_left.BackgroundImage = CType(resources.GetObject("b3_left.BackgroundImage"), System.Drawing.Image)
        Me.b3_left.BorderColor = System.Drawing.Color.Black
        Me.b3_left.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.b3_left.DialogResult = System.Windows.Forms.DialogResult.None
        Me.b3_left.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.b3_left.DisabledBackgroundImage = Nothing
        Me.b3_left.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.b3_left.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.b3_left.HideFocusBorder = True
        Me.b3_left.Location = New System.Drawing.Point(189, 267)
        Me.b3_left.Name = "b3_left"
        Me.b3_left.Size = New System.Drawing.Size(18, 19)
        Me.b3_left.TabIndex = 6
        Me.b3_left.TransparentImage = True
        '
        'ilRegStatus
        '
        Me.ilRegStatus.ImageSize = New System.Drawing.Size(240, 53)
        Me.ilRegStatus.Images.Clear()
        Me.ilRegStatus.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Image))
        Me.ilRegStatus.Images.Add(CType(resources.GetObject("resource1"), System.Drawing.Image))
        '
        'PrepareTestForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.Controls.Add(Me.b3_left)
        Me.Controls.Add(Me.b3_right)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.picLeft)
        Me.Controls.Add(Me.picRight)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.panContent)
        Me.MinimizeBox = False
        Me.Name = "PrepareTestForm"
        Me.Text = "GroundSchool"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panContent As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents picRight As System.Windows.Forms.PictureBox
    Friend WithEvents picLeft As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents b3_right As DA.Button3
    Friend WithEvents b3_left As DA.Button3
    Friend WithEvents ilRegStatus As System.Windows.Forms.ImageList

End Class
