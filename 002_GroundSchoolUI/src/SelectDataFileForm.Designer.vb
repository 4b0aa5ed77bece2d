<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectDataFileForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (Me.components Is Nothing) Then
                Me.components.Dispose()
            End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectDataFileForm))
        Me.cbFileList = New System.Windows.Forms.ComboBox()
        Me.PictureBox21 = New OpenNETCF.Windows.Forms.PictureBox2()
        Me.Button31 = New DA.Button3()
        Me.SuspendLayout()
        '
        'cbFileList
        '
        Me.cbFileList.Location = New System.Drawing.Point(30, 162)
        Me.cbFileList.Name = "cbFileList"
        Me.cbFileList.Size = New System.Drawing.Size(179, 22)
        Me.cbFileList.TabIndex = 1
        '
        'PictureBox21
        '
        Me.PictureBox21.Image = CType(resources.GetObject("PictureBox21.Image"), System.Drawing.Image)
        Me.PictureBox21.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(240, 294)
        Me.PictureBox21.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Button31
        '
        Me.Button31.ActiveBackColor = System.Drawing.Color.Black
        Me.Button31.ActiveBackgroundImage = CType(resources.GetObject("Button31.ActiveBackgroundImage"), System.Drawing.Image)
        Me.Button31.ActiveBorderColor = System.Drawing.Color.Black
        Me.Button31.ActiveForeColor = System.Drawing.Color.White
        Me.Button31.BackgroundImage = CType(resources.GetObject("Button31.BackgroundImage"), System.Drawing.Image)
        Me.Button31.BorderColor = System.Drawing.Color.Black
        Me.Button31.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Button31.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button31.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.Button31.DisabledBackgroundImage = Nothing
        Me.Button31.DisabledBorderColor = System.Drawing.SystemColors.GrayText
        Me.Button31.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.Button31.HideFocusBorder = True
        Me.Button31.Location = New System.Drawing.Point(30, 190)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(55, 19)
        Me.Button31.TabIndex = 9
        Me.Button31.TransparentImage = True
        '
        'SelectDataFileForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.Controls.Add(Me.Button31)
        Me.Controls.Add(Me.cbFileList)
        Me.Controls.Add(Me.PictureBox21)
        Me.MinimizeBox = False
        Me.Name = "SelectDataFileForm"
        Me.Text = "GroundSchool"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cbFileList As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox21 As OpenNETCF.Windows.Forms.PictureBox2
    Friend WithEvents Button31 As DA.Button3
End Class
