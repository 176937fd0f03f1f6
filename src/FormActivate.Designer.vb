<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormActivate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxLicenseKey = New System.Windows.Forms.TextBox()
        Me.ButtonActivate = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Enter your license key to activate."
        '
        'TextBoxLicenseKey
        '
        Me.TextBoxLicenseKey.Location = New System.Drawing.Point(15, 32)
        Me.TextBoxLicenseKey.Name = "TextBoxLicenseKey"
        Me.TextBoxLicenseKey.Size = New System.Drawing.Size(262, 22)
        Me.TextBoxLicenseKey.TabIndex = 1
        '
        'ButtonActivate
        '
        Me.ButtonActivate.Location = New System.Drawing.Point(183, 60)
        Me.ButtonActivate.Name = "ButtonActivate"
        Me.ButtonActivate.Size = New System.Drawing.Size(94, 28)
        Me.ButtonActivate.TabIndex = 2
        Me.ButtonActivate.Text = "Activate"
        Me.ButtonActivate.UseVisualStyleBackColor = True
        '
        'FormActivate
        '
        Me.AcceptButton = Me.ButtonActivate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 100)
        Me.Controls.Add(Me.ButtonActivate)
        Me.Controls.Add(Me.TextBoxLicenseKey)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormActivate"
        Me.Text = "Activate Time To Photo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxLicenseKey As System.Windows.Forms.TextBox
    Friend WithEvents ButtonActivate As System.Windows.Forms.Button
End Class
