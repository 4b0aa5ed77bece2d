<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectStudyCatControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectStudyCatControl))
        Me.panelCatList = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.picUnlock = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'panelCatList
        '
        Me.panelCatList.AutoScroll = True
        Me.panelCatList.Location = New System.Drawing.Point(0, 30)
        Me.panelCatList.Name = "panelCatList"
        Me.panelCatList.Size = New System.Drawing.Size(240, 134)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(240, 30)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'picUnlock
        '
        Me.picUnlock.Image = CType(resources.GetObject("picUnlock.Image"), System.Drawing.Image)
        Me.picUnlock.Location = New System.Drawing.Point(0, 162)
        Me.picUnlock.Name = "picUnlock"
        Me.picUnlock.Size = New System.Drawing.Size(240, 53)
        Me.picUnlock.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'SelectStudyCatControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.panelCatList)
        Me.Controls.Add(Me.picUnlock)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "SelectStudyCatControl"
        Me.Size = New System.Drawing.Size(240, 214)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelCatList As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents picUnlock As System.Windows.Forms.PictureBox

End Class
