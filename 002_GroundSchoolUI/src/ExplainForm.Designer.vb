<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExplainForm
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
        Me.browExplain = New System.Windows.Forms.WebBrowser()
        Me.mainTabControl = New System.Windows.Forms.TabControl()
        Me.tpExplain = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tpPic = New System.Windows.Forms.TabPage()
        Me.cmdFit = New System.Windows.Forms.Button()
        Me.cmdFig100 = New System.Windows.Forms.Button()
        Me.cmdFigUpSize = New System.Windows.Forms.Button()
        Me.cmdFigDownSize = New System.Windows.Forms.Button()
        Me.panFig = New System.Windows.Forms.Panel()
        Me.picFig = New System.Windows.Forms.PictureBox()
        Me.cmbFig = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer()
        Me.TransparentLabel1 = New GroundSchool.UI.transparentLabel()
        Me.mainTabControl.SuspendLayout()
        Me.tpExplain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tpPic.SuspendLayout()
        Me.panFig.SuspendLayout()
        Me.SuspendLayout()
        '
        'browExplain
        '
        Me.browExplain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.browExplain.Location = New System.Drawing.Point(0, 0)
        Me.browExplain.Name = "browExplain"
        Me.browExplain.Size = New System.Drawing.Size(240, 271)
        '
        'mainTabControl
        '
        Me.mainTabControl.Controls.Add(Me.tpExplain)
        Me.mainTabControl.Controls.Add(Me.tpPic)
        Me.mainTabControl.Location = New System.Drawing.Point(0, 0)
        Me.mainTabControl.Name = "mainTabControl"
        Me.mainTabControl.SelectedIndex = 0
        Me.mainTabControl.Size = New System.Drawing.Size(240, 294)
        Me.mainTabControl.TabIndex = 1
        '
        'tpExplain
        '
        Me.tpExplain.Controls.Add(Me.Panel1)
        Me.tpExplain.Location = New System.Drawing.Point(0, 0)
        Me.tpExplain.Name = "tpExplain"
        Me.tpExplain.Size = New System.Drawing.Size(240, 271)
        Me.tpExplain.Text = "Explaination"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.browExplain)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(240, 271)
        '
        'tpPic
        '
        Me.tpPic.Controls.Add(Me.TransparentLabel1)
        Me.tpPic.Controls.Add(Me.cmdFit)
        Me.tpPic.Controls.Add(Me.cmdFig100)
        Me.tpPic.Controls.Add(Me.cmdFigUpSize)
        Me.tpPic.Controls.Add(Me.cmdFigDownSize)
        Me.tpPic.Controls.Add(Me.panFig)
        Me.tpPic.Controls.Add(Me.cmbFig)
        Me.tpPic.Controls.Add(Me.Label1)
        Me.tpPic.Location = New System.Drawing.Point(0, 0)
        Me.tpPic.Name = "tpPic"
        Me.tpPic.Size = New System.Drawing.Size(240, 271)
        Me.tpPic.Text = "Image"
        '
        'cmdFit
        '
        Me.cmdFit.Location = New System.Drawing.Point(161, 248)
        Me.cmdFit.Name = "cmdFit"
        Me.cmdFit.Size = New System.Drawing.Size(31, 20)
        Me.cmdFit.TabIndex = 20
        Me.cmdFit.Text = "Fit"
        '
        'cmdFig100
        '
        Me.cmdFig100.Location = New System.Drawing.Point(67, 248)
        Me.cmdFig100.Name = "cmdFig100"
        Me.cmdFig100.Size = New System.Drawing.Size(51, 20)
        Me.cmdFig100.TabIndex = 19
        Me.cmdFig100.Text = "100%"
        '
        'cmdFigUpSize
        '
        Me.cmdFigUpSize.Location = New System.Drawing.Point(124, 248)
        Me.cmdFigUpSize.Name = "cmdFigUpSize"
        Me.cmdFigUpSize.Size = New System.Drawing.Size(31, 20)
        Me.cmdFigUpSize.TabIndex = 18
        Me.cmdFigUpSize.Text = "+"
        '
        'cmdFigDownSize
        '
        Me.cmdFigDownSize.Location = New System.Drawing.Point(30, 248)
        Me.cmdFigDownSize.Name = "cmdFigDownSize"
        Me.cmdFigDownSize.Size = New System.Drawing.Size(31, 20)
        Me.cmdFigDownSize.TabIndex = 17
        Me.cmdFigDownSize.Text = "-"
        '
        'panFig
        '
        Me.panFig.AutoScroll = True
        Me.panFig.Controls.Add(Me.picFig)
        Me.panFig.Location = New System.Drawing.Point(0, 43)
        Me.panFig.Name = "panFig"
        Me.panFig.Size = New System.Drawing.Size(240, 199)
        '
        'picFig
        '
        Me.picFig.Location = New System.Drawing.Point(0, 0)
        Me.picFig.Name = "picFig"
        Me.picFig.Size = New System.Drawing.Size(240, 199)
        '
        'cmbFig
        '
        Me.cmbFig.Location = New System.Drawing.Point(87, 2)
        Me.cmbFig.Name = "cmbFig"
        Me.cmbFig.Size = New System.Drawing.Size(147, 22)
        Me.cmbFig.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 20)
        Me.Label1.Text = "Select image"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 10
        '
        'TransparentLabel1
        '
        Me.TransparentLabel1.Location = New System.Drawing.Point(0, 43)
        Me.TransparentLabel1.Name = "TransparentLabel1"
        Me.TransparentLabel1.Size = New System.Drawing.Size(230, 187)
        Me.TransparentLabel1.TabIndex = 23
        '
        'ExplainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.Controls.Add(Me.mainTabControl)
        Me.MinimizeBox = False
        Me.Name = "ExplainForm"
        Me.Text = "GroundSchool"
        Me.mainTabControl.ResumeLayout(False)
        Me.tpExplain.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.tpPic.ResumeLayout(False)
        Me.panFig.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents browExplain As System.Windows.Forms.WebBrowser
    Friend WithEvents mainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents tpExplain As System.Windows.Forms.TabPage
    Friend WithEvents tpPic As System.Windows.Forms.TabPage
    Friend WithEvents cmdFit As System.Windows.Forms.Button
    Friend WithEvents cmdFig100 As System.Windows.Forms.Button
    Friend WithEvents cmdFigUpSize As System.Windows.Forms.Button
    Friend WithEvents cmdFigDownSize As System.Windows.Forms.Button
    Friend WithEvents panFig As System.Windows.Forms.Panel
    Friend WithEvents picFig As System.Windows.Forms.PictureBox
    Friend WithEvents cmbFig As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TransparentLabel1 As GroundSchool.UI.transparentLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
