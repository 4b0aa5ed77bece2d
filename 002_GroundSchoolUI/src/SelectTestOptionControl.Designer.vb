<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectTestOptionControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectTestOptionControl))
        Me.Label1 = New System.Windows.Forms.Label
        Me.rdLearning = New System.Windows.Forms.RadioButton
        Me.rdStudyAll = New System.Windows.Forms.RadioButton
        Me.rdStudyCont = New System.Windows.Forms.RadioButton
        Me.rdQuiz = New System.Windows.Forms.RadioButton
        Me.cbTotalQuestion = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkShuffle = New System.Windows.Forms.CheckBox
        Me.chkWithoutFig = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbGradeMode = New System.Windows.Forms.ComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(15, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.Text = "Mode"
        '
        'rdLearning
        '
        Me.rdLearning.Checked = True
        Me.rdLearning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer))
        Me.rdLearning.Location = New System.Drawing.Point(14, 49)
        Me.rdLearning.Name = "rdLearning"
        Me.rdLearning.Size = New System.Drawing.Size(217, 15)
        Me.rdLearning.TabIndex = 1
        Me.rdLearning.Text = "Learning (flashcard)"
        '
        'rdStudyAll
        '
        Me.rdStudyAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer))
        Me.rdStudyAll.Location = New System.Drawing.Point(14, 67)
        Me.rdStudyAll.Name = "rdStudyAll"
        Me.rdStudyAll.Size = New System.Drawing.Size(217, 15)
        Me.rdStudyAll.TabIndex = 2
        Me.rdStudyAll.TabStop = False
        Me.rdStudyAll.Text = "Study (all questions once)"
        '
        'rdStudyCont
        '
        Me.rdStudyCont.ForeColor = System.Drawing.Color.FromArgb(CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer))
        Me.rdStudyCont.Location = New System.Drawing.Point(14, 85)
        Me.rdStudyCont.Name = "rdStudyCont"
        Me.rdStudyCont.Size = New System.Drawing.Size(217, 15)
        Me.rdStudyCont.TabIndex = 3
        Me.rdStudyCont.TabStop = False
        Me.rdStudyCont.Text = "Study (continuous)"
        '
        'rdQuiz
        '
        Me.rdQuiz.ForeColor = System.Drawing.Color.FromArgb(CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer))
        Me.rdQuiz.Location = New System.Drawing.Point(14, 103)
        Me.rdQuiz.Name = "rdQuiz"
        Me.rdQuiz.Size = New System.Drawing.Size(52, 15)
        Me.rdQuiz.TabIndex = 4
        Me.rdQuiz.TabStop = False
        Me.rdQuiz.Text = "Quiz ("
        '
        'cbTotalQuestion
        '
        Me.cbTotalQuestion.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.cbTotalQuestion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer))
        Me.cbTotalQuestion.Items.Add("10")
        Me.cbTotalQuestion.Items.Add("25")
        Me.cbTotalQuestion.Items.Add("50")
        Me.cbTotalQuestion.Items.Add("75")
        Me.cbTotalQuestion.Items.Add("100")
        Me.cbTotalQuestion.Location = New System.Drawing.Point(68, 101)
        Me.cbTotalQuestion.Name = "cbTotalQuestion"
        Me.cbTotalQuestion.Size = New System.Drawing.Size(50, 20)
        Me.cbTotalQuestion.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(120, 103)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.Text = "questions)"
        '
        'chkShuffle
        '
        Me.chkShuffle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer))
        Me.chkShuffle.Location = New System.Drawing.Point(15, 165)
        Me.chkShuffle.Name = "chkShuffle"
        Me.chkShuffle.Size = New System.Drawing.Size(155, 15)
        Me.chkShuffle.TabIndex = 8
        Me.chkShuffle.Text = "Shuffle Answer Choices"
        '
        'chkWithoutFig
        '
        Me.chkWithoutFig.ForeColor = System.Drawing.Color.FromArgb(CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer))
        Me.chkWithoutFig.Location = New System.Drawing.Point(15, 183)
        Me.chkWithoutFig.Name = "chkWithoutFig"
        Me.chkWithoutFig.Size = New System.Drawing.Size(220, 15)
        Me.chkWithoutFig.TabIndex = 9
        Me.chkWithoutFig.Text = "Don't ask questions refer to figures"
        Me.chkWithoutFig.Visible = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(14, 125)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.Text = "Other Options"
        '
        'cmbGradeMode
        '
        Me.cmbGradeMode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(104, Byte), Integer))
        Me.cmbGradeMode.Items.Add("Grade each question immediately")
        Me.cmbGradeMode.Items.Add("Grade when I click on ‘grade’ icon")
        Me.cmbGradeMode.Location = New System.Drawing.Point(15, 141)
        Me.cmbGradeMode.Name = "cmbGradeMode"
        Me.cmbGradeMode.Size = New System.Drawing.Size(216, 22)
        Me.cmbGradeMode.TabIndex = 12
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(240, 30)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'SelectTestOptionControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmbGradeMode)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkWithoutFig)
        Me.Controls.Add(Me.chkShuffle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbTotalQuestion)
        Me.Controls.Add(Me.rdQuiz)
        Me.Controls.Add(Me.rdStudyCont)
        Me.Controls.Add(Me.rdStudyAll)
        Me.Controls.Add(Me.rdLearning)
        Me.Controls.Add(Me.Label1)
        Me.Name = "SelectTestOptionControl"
        Me.Size = New System.Drawing.Size(240, 206)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rdLearning As System.Windows.Forms.RadioButton
    Friend WithEvents rdStudyAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdStudyCont As System.Windows.Forms.RadioButton
    Friend WithEvents rdQuiz As System.Windows.Forms.RadioButton
    Friend WithEvents cbTotalQuestion As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkShuffle As System.Windows.Forms.CheckBox
    Friend WithEvents chkWithoutFig As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbGradeMode As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
