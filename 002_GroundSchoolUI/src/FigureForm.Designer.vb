<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FigureForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FigureForm))
        Me.panFig = New System.Windows.Forms.Panel
        Me.picFig = New System.Windows.Forms.PictureBox
        Me.cmbFig = New System.Windows.Forms.ComboBox
        Me.pboxLogoTop = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.b3_zoomOut = New DA.Button3
        Me.b3_zoomIn = New DA.Button3
        Me.b3_zoom100 = New DA.Button3
        Me.b3_zoomFit = New DA.Button3
        Me.TransparentLabel1 = New GroundSchool.UI.transparentLabel
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.panFig.SuspendLayout()
        Me.SuspendLayout()
        '
        'panFig
        '
        Me.panFig.AutoScroll = True
        Me.panFig.Controls.Add(Me.picFig)
        Me.panFig.Location = New System.Drawing.Point(0, 69)
        Me.panFig.Name = "panFig"
        Me.panFig.Size = New System.Drawing.Size(240, 195)
        '
        'picFig
        '
        Me.picFig.Location = New System.Drawing.Point(0, 0)
        Me.picFig.Name = "picFig"
        Me.picFig.Size = New System.Drawing.Size(240, 195)
        '
        'cmbFig
        '
        Me.cmbFig.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.cmbFig.Location = New System.Drawing.Point(92, 44)
        Me.cmbFig.Name = "cmbFig"
        Me.cmbFig.Size = New System.Drawing.Size(144, 20)
        Me.cmbFig.TabIndex = 7
        '
        'pboxLogoTop
        '
        Me.pboxLogoTop.Image = CType(resources.GetObject("pboxLogoTop.Image"), System.Drawing.Image)
        Me.pboxLogoTop.Location = New System.Drawing.Point(0, 0)
        Me.pboxLogoTop.Name = "pboxLogoTop"
        Me.pboxLogoTop.Size = New System.Drawing.Size(240, 44)
        Me.pboxLogoTop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 44)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(240, 23)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 242)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(240, 52)
        '
        'b3_zoomOut
        '
        Me.b3_zoomOut.ActiveBackColor = System.Drawing.Color.Black
        Me.b3_zoomOut.ActiveBackgroundImage = CType(resources.GetObject("b3_zoomOut.ActiveBackgroundImage"), System.Drawing.Image)
        Me.b3_zoomOut.ActiveBorderColor = System.Drawing.Color.Black
        Me.b3_zoomOut.ActiveForeColor = System.Drawing.Color.White
        Me.b3_zoomOut.BackgroundImage = CType(resources.GetObject("b3_zoomOut.BackgroundImage"), System.Drawing.Image)
        Me.b3_zoomOut.BorderColor = System.Drawing.Color.Black
        Me.b3_zoomOut.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.b3_zoomOut.DialogResult = System.Windows.Forms.DialogResult.None
        Me.b3_zoomOut.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.b3_zoomOut.DisabledBackgroundImage = Nothing
        Me.b3_zoomOut.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.b3_zoomOut.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.b3_zoomOut.HideFocusBorder = True
        Me.b3_zoomOut.Location = New System.Drawing.Point(61, 266)
        Me.b3_zoomOut.Name = "b3_zoomOut"
        Me.b3_zoomOut.Size = New System.Drawing.Size(24, 26)
        Me.b3_zoomOut.TabIndex = 18
        Me.b3_zoomOut.TransparentImage = True
        '
        'b3_zoomIn
        '
        Me.b3_zoomIn.ActiveBackColor = System.Drawing.Color.Black
        Me.b3_zoomIn.ActiveBackgroundImage = CType(resources.GetObject("b3_zoomIn.ActiveBackgroundImage"), System.Drawing.Image)
        Me.b3_zoomIn.ActiveBorderColor = System.Drawing.Color.Black
        Me.b3_zoomIn.ActiveForeColor = System.Drawing.Color.White
        Me.b3_zoomIn.BackgroundImage = CType(resources.GetObject("b3_zoomIn.BackgroundImage"), System.Drawing.Image)
        Me.b3_zoomIn.BorderColor = System.Drawing.Color.Black
        Me.b3_zoomIn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.b3_zoomIn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.b3_zoomIn.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.b3_zoomIn.DisabledBackgroundImage = Nothing
        Me.b3_zoomIn.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.b3_zoomIn.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.b3_zoomIn.HideFocusBorder = True
        Me.b3_zoomIn.Location = New System.Drawing.Point(129, 266)
        Me.b3_zoomIn.Name = "b3_zoomIn"
        Me.b3_zoomIn.Size = New System.Drawing.Size(24, 26)
        Me.b3_zoomIn.TabIndex = 19
        Me.b3_zoomIn.TransparentImage = True
        '
        'b3_zoom100
        '
        Me.b3_zoom100.ActiveBackColor = System.Drawing.Color.Black
        Me.b3_zoom100.ActiveBackgroundImage = CType(resources.GetObject("b3_zoom100.ActiveBackgroundImage"), System.Drawing.Image)
        Me.b3_zoom100.ActiveBorderColor = System.Drawing.Color.Black
        Me.b3_zoom100.ActiveForeColor = System.Drawing.Color.White
        Me.b3_zoom100.BackgroundImage = CType(resources.GetObject("b3_zoom100.BackgroundImage"), System.Drawing.Image)
        Me.b3_zoom100.BorderColor = System.Drawing.Color.Black
        Me.b3_zoom100.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.b3_zoom100.DialogResult = System.Windows.Forms.DialogResult.None
        Me.b3_zoom100.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.b3_zoom100.DisabledBackgroundImage = Nothing
        Me.b3_zoom100.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.b3_zoom100.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.b3_zoom100.HideFocusBorder = True
        Me.b3_zoom100.Location = New System.Drawing.Point(86, 266)
        Me.b3_zoom100.Name = "b3_zoom100"
        Me.b3_zoom100.Size = New System.Drawing.Size(41, 26)
        Me.b3_zoom100.TabIndex = 20
        Me.b3_zoom100.TransparentImage = True
        '
        'b3_zoomFit
        '
        Me.b3_zoomFit.ActiveBackColor = System.Drawing.Color.Black
        Me.b3_zoomFit.ActiveBackgroundImage = CType(resources.GetObject("b3_zoomFit.ActiveBackgroundImage"), System.Drawing.Image)
        Me.b3_zoomFit.ActiveBorderColor = System.Drawing.Color.Black
        Me.b3_zoomFit.ActiveForeColor = System.Drawing.Color.White
        Me.b3_zoomFit.BackgroundImage = CType(resources.GetObject("b3_zoomFit.BackgroundImage"), System.Drawing.Image)
        Me.b3_zoomFit.BorderColor = System.Drawing.Color.Black
        Me.b3_zoomFit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.b3_zoomFit.DialogResult = System.Windows.Forms.DialogResult.None
        Me.b3_zoomFit.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.b3_zoomFit.DisabledBackgroundImage = Nothing
        Me.b3_zoomFit.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.b3_zoomFit.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.b3_zoomFit.HideFocusBorder = True
        Me.b3_zoomFit.Location = New System.Drawing.Point(155, 266)
        Me.b3_zoomFit.Name = "b3_zoomFit"
        Me.b3_zoomFit.Size = New System.Drawing.Size(24, 26)
        Me.b3_zoomFit.TabIndex = 21
        Me.b3_zoomFit.TransparentImage = True
        '
        'TransparentLabel1
        '
        Me.TransparentLabel1.Location = New System.Drawing.Point(0, 69)
        Me.TransparentLabel1.Name = "TransparentLabel1"
        Me.TransparentLabel1.Size = New System.Drawing.Size(229, 184)
        Me.TransparentLabel1.TabIndex = 26
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 10
        '
        'FigureForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.Controls.Add(Me.TransparentLabel1)
        Me.Controls.Add(Me.b3_zoomFit)
        Me.Controls.Add(Me.b3_zoom100)
        Me.Controls.Add(Me.b3_zoomIn)
        Me.Controls.Add(Me.b3_zoomOut)
        Me.Controls.Add(Me.panFig)
        Me.Controls.Add(Me.cmbFig)
        Me.Controls.Add(Me.pboxLogoTop)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.MinimizeBox = False
        Me.Name = "FigureForm"
        Me.Text = "GroundSchool"
        Me.panFig.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panFig As System.Windows.Forms.Panel
    Friend WithEvents picFig As System.Windows.Forms.PictureBox
    Friend WithEvents cmbFig As System.Windows.Forms.ComboBox
    Friend WithEvents pboxLogoTop As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents b3_zoomOut As DA.Button3
    Friend WithEvents b3_zoomIn As DA.Button3
    Friend WithEvents b3_zoom100 As DA.Button3
    Friend WithEvents b3_zoomFit As DA.Button3
    Friend WithEvents TransparentLabel1 As transparentLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
