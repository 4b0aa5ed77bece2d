<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResultForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ResultForm))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.lblCorrect = New System.Windows.Forms.Label()
        Me.lblIncorrect = New System.Windows.Forms.Label()
        Me.lblNotAnswered = New System.Windows.Forms.Label()
        Me.imgListAnswerMode = New System.Windows.Forms.ImageList()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.b3_qlist = New DA.Button3()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(42, 99)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.Text = "Your score:"
        '
        'lblResult
        '
        Me.lblResult.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.lblResult.ForeColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblResult.Location = New System.Drawing.Point(81, 118)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(79, 31)
        Me.lblResult.Text = "73%"
        Me.lblResult.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCorrect
        '
        Me.lblCorrect.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCorrect.ForeColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.lblCorrect.Location = New System.Drawing.Point(78, 155)
        Me.lblCorrect.Name = "lblCorrect"
        Me.lblCorrect.Size = New System.Drawing.Size(88, 20)
        Me.lblCorrect.Text = "Correct: 999"
        '
        'lblIncorrect
        '
        Me.lblIncorrect.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblIncorrect.ForeColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.lblIncorrect.Location = New System.Drawing.Point(67, 175)
        Me.lblIncorrect.Name = "lblIncorrect"
        Me.lblIncorrect.Size = New System.Drawing.Size(99, 20)
        Me.lblIncorrect.Text = "Incorrect: 999"
        '
        'lblNotAnswered
        '
        Me.lblNotAnswered.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNotAnswered.ForeColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.lblNotAnswered.Location = New System.Drawing.Point(36, 195)
        Me.lblNotAnswered.Name = "lblNotAnswered"
        Me.lblNotAnswered.Size = New System.Drawing.Size(129, 20)
        Me.lblNotAnswered.Text = "Not Answered: 999"
        '
        'imgListAnswerMode
        '
        Me.imgListAnswerMode.ImageSize = New System.Drawing.Size(184, 45)
        Me.imgListAnswerMode.Images.Clear()
        Me.imgListAnswerMode.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Image))
        Me.imgListAnswerMode.Images.Add(CType(resources.GetObject("resource1"), System.Drawing.Image))
        '
        'picIcon
        '
        Me.picIcon.Location = New System.Drawing.Point(27, 52)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(184, 45)
        Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 44)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(240, 250)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(240, 44)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'b3_qlist
        '
        Me.b3_qlist.ActiveBackColor = System.Drawing.Color.Black
        Me.b3_qlist.ActiveBackgroundImage = CType(resources.GetObject("b3_qlist.ActiveBackgroundImage"), System.Drawing.Image)
        Me.b3_qlist.ActiveBorderColor = System.Drawing.Color.Black
        Me.b3_qlist.ActiveForeColor = System.Drawing.Color.White
        Me.b3_qlist.BackgroundImage = CType(resources.GetObject("b3_qlist.BackgroundImage"), System.Drawing.Image)
        Me.b3_qlist.BorderColor = System.Drawing.Color.Black
        Me.b3_qlist.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.b3_qlist.DialogResult = System.Windows.Forms.DialogResult.None
        Me.b3_qlist.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.b3_qlist.DisabledBackgroundImage = Nothing
        Me.b3_qlist.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.b3_qlist.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.b3_qlist.HideFocusBorder = True
        Me.b3_qlist.Location = New System.Drawing.Point(36, 257)
        Me.b3_qlist.Name = "b3_qlist"
        Me.b3_qlist.Size = New System.Drawing.Size(167, 34)
        Me.b3_qlist.TabIndex = 10
        Me.b3_qlist.TransparentImage = True
        '
        'ResultForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.Controls.Add(Me.b3_qlist)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.lblNotAnswered)
        Me.Controls.Add(Me.lblIncorrect)
        Me.Controls.Add(Me.lblCorrect)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.MinimizeBox = False
        Me.Name = "ResultForm"
        Me.Text = "GroundSchool"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents lblCorrect As System.Windows.Forms.Label
    Friend WithEvents lblIncorrect As System.Windows.Forms.Label
    Friend WithEvents lblNotAnswered As System.Windows.Forms.Label
    Friend WithEvents imgListAnswerMode As System.Windows.Forms.ImageList
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents b3_qlist As DA.Button3
End Class
