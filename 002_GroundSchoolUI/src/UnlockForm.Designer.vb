<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UnlockForm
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblMachineID = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.b3_unlock = New DA.Button3
        Me.b3_mainMenu = New DA.Button3
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(10, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(220, 36)
        Me.Label1.Text = "Quote this machine ID to get your unlock code:"
        '
        'lblMachineID
        '
        Me.lblMachineID.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblMachineID.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblMachineID.Location = New System.Drawing.Point(10, 52)
        Me.lblMachineID.Name = "lblMachineID"
        Me.lblMachineID.Size = New System.Drawing.Size(220, 20)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(220, 20)
        Me.Label2.Text = "Unlock code:"
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(10, 108)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(220, 21)
        Me.txtCode.TabIndex = 0
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(10, 140)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(220, 60)
        '
        'b3_unlock
        '
        Me.b3_unlock.Location = New System.Drawing.Point(150, 262)
        Me.b3_unlock.Name = "b3_unlock"
        Me.b3_unlock.Size = New System.Drawing.Size(80, 26)
        Me.b3_unlock.TabIndex = 1
        Me.b3_unlock.Text = "Unlock"
        '
        'b3_mainMenu
        '
        Me.b3_mainMenu.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.b3_mainMenu.Location = New System.Drawing.Point(10, 262)
        Me.b3_mainMenu.Name = "b3_mainMenu"
        Me.b3_mainMenu.Size = New System.Drawing.Size(80, 26)
        Me.b3_mainMenu.TabIndex = 2
        Me.b3_mainMenu.Text = "Back"
        '
        'UnlockForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.LightSkyBlue
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.Controls.Add(Me.b3_mainMenu)
        Me.Controls.Add(Me.b3_unlock)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblMachineID)
        Me.Controls.Add(Me.Label1)
        Me.MinimizeBox = False
        Me.Name = "UnlockForm"
        Me.Text = "Unlock"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblMachineID As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents b3_unlock As DA.Button3
    Friend WithEvents b3_mainMenu As DA.Button3
End Class
