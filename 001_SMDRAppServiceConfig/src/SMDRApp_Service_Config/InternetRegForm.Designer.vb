Namespace SMDRApp_Service_Config
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InternetRegForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InternetRegForm))
        Me.LicensePrompt = New System.Windows.Forms.Label()
        Me.LicenseKeyBox = New System.Windows.Forms.TextBox()
        Me.RegisterButton = New System.Windows.Forms.Button()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.LicensePrompt.AutoSize = True
        Me.LicensePrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicensePrompt.Location = New System.Drawing.Point(12, 18)
        Me.LicensePrompt.Name = "Label1"
        Me.LicensePrompt.Size = New System.Drawing.Size(230, 16)
        Me.LicensePrompt.TabIndex = 0
        Me.LicensePrompt.Text = "Immettere un codice di licenza valido:"
        '
        'txtLicenseKey
        '
        Me.LicenseKeyBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicenseKeyBox.Location = New System.Drawing.Point(12, 49)
        Me.LicenseKeyBox.Name = "txtLicenseKey"
        Me.LicenseKeyBox.Size = New System.Drawing.Size(449, 22)
        Me.LicenseKeyBox.TabIndex = 1
        '
        'btnRegister
        '
        Me.RegisterButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegisterButton.Location = New System.Drawing.Point(150, 89)
        Me.RegisterButton.Name = "btnRegister"
        Me.RegisterButton.Size = New System.Drawing.Size(86, 28)
        Me.RegisterButton.TabIndex = 2
        Me.RegisterButton.Text = "Registra"
        Me.RegisterButton.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.ExitButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.Location = New System.Drawing.Point(242, 89)
        Me.ExitButton.Name = "btnExit"
        Me.ExitButton.Size = New System.Drawing.Size(86, 28)
        Me.ExitButton.TabIndex = 3
        Me.ExitButton.Text = "Chiudi"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'InternetRegForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(474, 138)
        Me.ControlBox = False
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.RegisterButton)
        Me.Controls.Add(Me.LicenseKeyBox)
        Me.Controls.Add(Me.LicensePrompt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InternetRegForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMDRApp - Registrazione Internet"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LicensePrompt As System.Windows.Forms.Label
    Friend WithEvents LicenseKeyBox As System.Windows.Forms.TextBox
    Friend WithEvents RegisterButton As System.Windows.Forms.Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button

End Class
End Namespace
