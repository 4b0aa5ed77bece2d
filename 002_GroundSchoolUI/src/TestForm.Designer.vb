<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TestForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TestForm))
        Me.imgTagList = New System.Windows.Forms.ImageList
        Me.cmdTag = New System.Windows.Forms.PictureBox
        Me.panAnswer = New System.Windows.Forms.Panel
        Me.wbAnswer = New System.Windows.Forms.WebBrowser
        Me.browQuestion_ = New System.Windows.Forms.WebBrowser
        Me.imgListAnswerMode = New System.Windows.Forms.ImageList
        Me.picTestMode = New System.Windows.Forms.PictureBox
        Me.imgGradeList = New System.Windows.Forms.ImageList
        Me.imgFigList = New System.Windows.Forms.ImageList
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.b3_left = New DA.Button3
        Me.b3_right = New DA.Button3
        Me.b3_Qlist = New DA.Button3
        Me.b3_Image = New DA.Button3
        Me.b3_grade = New DA.Button3
        Me.pbox_bgTop = New System.Windows.Forms.PictureBox
        Me.panDisabler = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.tl_qNumber = New transparentLabel
        Me.browQuestion = New WebBrowser.WebBrowserPanel
        Me.panAnswer.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgTagList
        '
        Me.imgTagList.ImageSize = New System.Drawing.Size(33, 33)
        Me.imgTagList.Images.Clear()
        Me.imgTagList.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Image))
        Me.imgTagList.Images.Add(CType(resources.GetObject("resource1"), System.Drawing.Image))
        '
        'cmdTag
        '
        Me.cmdTag.Image = CType(resources.GetObject("cmdTag.Image"), System.Drawing.Image)
        Me.cmdTag.Location = New System.Drawing.Point(179, 45)
        Me.cmdTag.Name = "cmdTag"
        Me.cmdTag.Size = New System.Drawing.Size(33, 33)
        Me.cmdTag.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'panAnswer
        '
        Me.panAnswer.AutoScroll = True
        Me.panAnswer.Controls.Add(Me.wbAnswer)
        Me.panAnswer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panAnswer.Location = New System.Drawing.Point(0, 87)
        Me.panAnswer.Name = "panAnswer"
        Me.panAnswer.Size = New System.Drawing.Size(240, 75)
        '
        'wbAnswer
        '
        Me.wbAnswer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbAnswer.Location = New System.Drawing.Point(0, 0)
        Me.wbAnswer.Name = "wbAnswer"
        Me.wbAnswer.Size = New System.Drawing.Size(240, 75)
        '
        'browQuestion_
        '
        Me.browQuestion_.Dock = System.Windows.Forms.DockStyle.Top
        Me.browQuestion_.Location = New System.Drawing.Point(0, 0)
        Me.browQuestion_.Name = "browQuestion_"
        Me.browQuestion_.Size = New System.Drawing.Size(240, 87)
        '
        'imgListAnswerMode
        '
        Me.imgListAnswerMode.ImageSize = New System.Drawing.Size(240, 51)
        Me.imgListAnswerMode.Images.Clear()
        Me.imgListAnswerMode.Images.Add(CType(resources.GetObject("resource2"), System.Drawing.Image))
        Me.imgListAnswerMode.Images.Add(CType(resources.GetObject("resource3"), System.Drawing.Image))
        Me.imgListAnswerMode.Images.Add(CType(resources.GetObject("resource4"), System.Drawing.Image))
        Me.imgListAnswerMode.Images.Add(CType(resources.GetObject("resource5"), System.Drawing.Image))
        '
        'picTestMode
        '
        Me.picTestMode.Image = CType(resources.GetObject("picTestMode.Image"), System.Drawing.Image)
        Me.picTestMode.Location = New System.Drawing.Point(0, 244)
        Me.picTestMode.Name = "picTestMode"
        Me.picTestMode.Size = New System.Drawing.Size(240, 51)
        Me.picTestMode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'imgGradeList
        '
        Me.imgGradeList.ImageSize = New System.Drawing.Size(25, 32)
        Me.imgGradeList.Images.Clear()
        Me.imgGradeList.Images.Add(CType(resources.GetObject("resource6"), System.Drawing.Image))
        Me.imgGradeList.Images.Add(CType(resources.GetObject("resource7"), System.Drawing.Image))
        '
        'imgFigList
        '
        Me.imgFigList.ImageSize = New System.Drawing.Size(32, 32)
        Me.imgFigList.Images.Clear()
        Me.imgFigList.Images.Add(CType(resources.GetObject("resource8"), System.Drawing.Image))
        Me.imgFigList.Images.Add(CType(resources.GetObject("resource9"), System.Drawing.Image))
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(240, 44)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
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
        Me.b3_left.DisabledBackgroundImage = CType(resources.GetObject("b3_left.DisabledBackgroundImage"), System.Drawing.Image)
        Me.b3_left.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.b3_left.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.b3_left.HideFocusBorder = True
        Me.b3_left.Location = New System.Drawing.Point(5, 52)
        Me.b3_left.Name = "b3_left"
        Me.b3_left.Size = New System.Drawing.Size(18, 19)
        Me.b3_left.TabIndex = 11
        Me.b3_left.TransparentImage = True
        '
        'b3_right
        '
        Me.b3_right.ActiveBackColor = System.Drawing.Color.Black
        Me.b3_right.ActiveBackgroundImage = CType(resources.GetObject("b3_right.ActiveBackgroundImage"), System.Drawing.Image)
        Me.b3_right.ActiveBorderColor = System.Drawing.Color.Black
        Me.b3_right.ActiveForeColor = System.Drawing.Color.White
        Me.b3_right.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.b3_right.BackgroundImage = CType(resources.GetObject("b3_right.BackgroundImage"), System.Drawing.Image)
        Me.b3_right.BorderColor = System.Drawing.Color.Black
        Me.b3_right.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.b3_right.DialogResult = System.Windows.Forms.DialogResult.None
        Me.b3_right.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.b3_right.DisabledBackgroundImage = CType(resources.GetObject("b3_right.DisabledBackgroundImage"), System.Drawing.Image)
        Me.b3_right.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.b3_right.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.b3_right.HideFocusBorder = True
        Me.b3_right.Location = New System.Drawing.Point(83, 52)
        Me.b3_right.Name = "b3_right"
        Me.b3_right.Size = New System.Drawing.Size(18, 19)
        Me.b3_right.TabIndex = 12
        Me.b3_right.TransparentImage = True
        '
        'b3_Qlist
        '
        Me.b3_Qlist.ActiveBackColor = System.Drawing.Color.Black
        Me.b3_Qlist.ActiveBackgroundImage = CType(resources.GetObject("b3_Qlist.ActiveBackgroundImage"), System.Drawing.Image)
        Me.b3_Qlist.ActiveBorderColor = System.Drawing.Color.Black
        Me.b3_Qlist.ActiveForeColor = System.Drawing.Color.White
        Me.b3_Qlist.BackgroundImage = CType(resources.GetObject("b3_Qlist.BackgroundImage"), System.Drawing.Image)
        Me.b3_Qlist.BorderColor = System.Drawing.Color.Black
        Me.b3_Qlist.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.b3_Qlist.DialogResult = System.Windows.Forms.DialogResult.None
        Me.b3_Qlist.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.b3_Qlist.DisabledBackgroundImage = CType(resources.GetObject("b3_Qlist.DisabledBackgroundImage"), System.Drawing.Image)
        Me.b3_Qlist.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.b3_Qlist.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.b3_Qlist.HideFocusBorder = True
        Me.b3_Qlist.Location = New System.Drawing.Point(102, 46)
        Me.b3_Qlist.Name = "b3_Qlist"
        Me.b3_Qlist.Size = New System.Drawing.Size(35, 34)
        Me.b3_Qlist.TabIndex = 13
        Me.b3_Qlist.TransparentImage = True
        '
        'b3_Image
        '
        Me.b3_Image.ActiveBackColor = System.Drawing.Color.Black
        Me.b3_Image.ActiveBackgroundImage = CType(resources.GetObject("b3_Image.ActiveBackgroundImage"), System.Drawing.Image)
        Me.b3_Image.ActiveBorderColor = System.Drawing.Color.Black
        Me.b3_Image.ActiveForeColor = System.Drawing.Color.White
        Me.b3_Image.BackgroundImage = CType(resources.GetObject("b3_Image.BackgroundImage"), System.Drawing.Image)
        Me.b3_Image.BorderColor = System.Drawing.Color.Black
        Me.b3_Image.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.b3_Image.DialogResult = System.Windows.Forms.DialogResult.None
        Me.b3_Image.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.b3_Image.DisabledBackgroundImage = CType(resources.GetObject("b3_Image.DisabledBackgroundImage"), System.Drawing.Image)
        Me.b3_Image.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.b3_Image.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.b3_Image.HideFocusBorder = True
        Me.b3_Image.Location = New System.Drawing.Point(139, 45)
        Me.b3_Image.Name = "b3_Image"
        Me.b3_Image.Size = New System.Drawing.Size(36, 35)
        Me.b3_Image.TabIndex = 14
        Me.b3_Image.TransparentImage = True
        '
        'b3_grade
        '
        Me.b3_grade.ActiveBackColor = System.Drawing.Color.Black
        Me.b3_grade.ActiveBackgroundImage = CType(resources.GetObject("b3_grade.ActiveBackgroundImage"), System.Drawing.Image)
        Me.b3_grade.ActiveBorderColor = System.Drawing.Color.Black
        Me.b3_grade.ActiveForeColor = System.Drawing.Color.White
        Me.b3_grade.BackgroundImage = CType(resources.GetObject("b3_grade.BackgroundImage"), System.Drawing.Image)
        Me.b3_grade.BorderColor = System.Drawing.Color.Black
        Me.b3_grade.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.b3_grade.DialogResult = System.Windows.Forms.DialogResult.None
        Me.b3_grade.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.b3_grade.DisabledBackgroundImage = CType(resources.GetObject("b3_grade.DisabledBackgroundImage"), System.Drawing.Image)
        Me.b3_grade.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.b3_grade.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.b3_grade.HideFocusBorder = True
        Me.b3_grade.Location = New System.Drawing.Point(213, 45)
        Me.b3_grade.Name = "b3_grade"
        Me.b3_grade.Size = New System.Drawing.Size(25, 33)
        Me.b3_grade.TabIndex = 15
        Me.b3_grade.TransparentImage = True
        '
        'pbox_bgTop
        '
        Me.pbox_bgTop.Image = CType(resources.GetObject("pbox_bgTop.Image"), System.Drawing.Image)
        Me.pbox_bgTop.Location = New System.Drawing.Point(0, 44)
        Me.pbox_bgTop.Name = "pbox_bgTop"
        Me.pbox_bgTop.Size = New System.Drawing.Size(240, 38)
        Me.pbox_bgTop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'panDisabler
        '
        Me.panDisabler.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panDisabler.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panDisabler.Location = New System.Drawing.Point(53, 273)
        Me.panDisabler.Name = "panDisabler"
        Me.panDisabler.Size = New System.Drawing.Size(184, 19)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.browQuestion)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.panAnswer)
        Me.Panel1.Controls.Add(Me.browQuestion_)
        Me.Panel1.Location = New System.Drawing.Point(0, 82)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(240, 162)
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 87)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(240, 5)
        '
        'tl_qNumber
        '
        Me.tl_qNumber.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tl_qNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.tl_qNumber.Location = New System.Drawing.Point(23, 53)
        Me.tl_qNumber.Name = "tl_qNumber"
        Me.tl_qNumber.Size = New System.Drawing.Size(61, 19)
        Me.tl_qNumber.TabIndex = 17
        Me.tl_qNumber.Text = "#1"
        Me.tl_qNumber.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'browQuestion
        '
        Me.browQuestion.Location = New System.Drawing.Point(0, 0)
        Me.browQuestion.Name = "browQuestion"
        Me.browQuestion.Size = New System.Drawing.Size(240, 87)
        Me.browQuestion.TabIndex = 3
        '
        'TestForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.Controls.Add(Me.panDisabler)
        Me.Controls.Add(Me.tl_qNumber)
        Me.Controls.Add(Me.b3_grade)
        Me.Controls.Add(Me.b3_Image)
        Me.Controls.Add(Me.b3_Qlist)
        Me.Controls.Add(Me.b3_right)
        Me.Controls.Add(Me.b3_left)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.picTestMode)
        Me.Controls.Add(Me.cmdTag)
        Me.Controls.Add(Me.pbox_bgTop)
        Me.Controls.Add(Me.Panel1)
        Me.MinimizeBox = False
        Me.Name = "TestForm"
        Me.Text = "GroundSchool"
        Me.panAnswer.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imgTagList As System.Windows.Forms.ImageList
    Friend WithEvents cmdTag As System.Windows.Forms.PictureBox
    Friend WithEvents panAnswer As System.Windows.Forms.Panel
    Friend WithEvents browQuestion_ As System.Windows.Forms.WebBrowser
    Friend WithEvents imgListAnswerMode As System.Windows.Forms.ImageList
    Friend WithEvents picTestMode As System.Windows.Forms.PictureBox
    Friend WithEvents imgGradeList As System.Windows.Forms.ImageList
    Friend WithEvents imgFigList As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents b3_left As DA.Button3
    Friend WithEvents b3_right As DA.Button3
    Friend WithEvents b3_Qlist As DA.Button3
    Friend WithEvents b3_Image As DA.Button3
    Friend WithEvents b3_grade As DA.Button3
    Friend WithEvents pbox_bgTop As System.Windows.Forms.PictureBox
    Friend WithEvents tl_qNumber As GroundSchool.UI.transparentLabel
    Friend WithEvents panDisabler As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents wbAnswer As System.Windows.Forms.WebBrowser
    Friend WithEvents browQuestion As WebBrowser.WebBrowserPanel
End Class
