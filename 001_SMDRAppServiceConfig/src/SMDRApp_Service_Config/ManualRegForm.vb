Namespace SMDRApp_Service_Config
''' <summary>
''' Manual registration dialog: the user types the licence key, the activation key and the
''' hardware ID the activation was issued for. Callers read the three values after OK.
''' </summary>
Public Class ManualRegForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three boxes share left edge 150 and width 310 and sit 30 pixels apart at y 15, 45 and
    ''' 75, so each lines up with its label three pixels lower.
    ''' </summary>
    Friend WithEvents LicenseKeyBox As New TextBox With {.Location = New Point(150, 15), .Size = New Size(310, 20)}
    Friend WithEvents ActivationKeyBox As New TextBox With {.Location = New Point(150, 45), .Size = New Size(310, 20)}
    Friend WithEvents HardwareIdBox As New TextBox With {.Location = New Point(150, 75), .Size = New Size(310, 20)}
    ''' <summary>
    ''' Each button's DialogResult closes the modal dialog with OK or Cancel without a click
    ''' handler, and the caller checks ShowDialog's result before reading the three properties.
    ''' </summary>
    Friend WithEvents RegisterButton As New Button With {.Text = "Registra", .Location = New Point(150, 110), .Size = New Size(86, 28), .DialogResult = DialogResult.OK}
    Friend WithEvents ExitButton As New Button With {.Text = "Chiudi", .Location = New Point(242, 110), .Size = New Size(86, 28), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "SMDRApp - Registrazione manuale"
        ClientSize = New Size(474, 150)
        FormBorderStyle = FormBorderStyle.FixedSingle
        StartPosition = FormStartPosition.CenterScreen
        MaximizeBox = False
        MinimizeBox = False
        ' With ControlBox off the title bar shows no close box, leaving the two buttons, Enter and
        ' Esc as the visible ways to close.
        ControlBox = False
        Controls.Add(New Label With {.Text = "Codice di licenza:", .Location = New Point(12, 18), .AutoSize = True})
        Controls.Add(New Label With {.Text = "Codice di attivazione:", .Location = New Point(12, 48), .AutoSize = True})
        Controls.Add(New Label With {.Text = "Hardware ID:", .Location = New Point(12, 78), .AutoSize = True})
        Controls.AddRange(New Control() {LicenseKeyBox, ActivationKeyBox, HardwareIdBox, RegisterButton, ExitButton})
        AcceptButton = RegisterButton
        CancelButton = ExitButton
        ' The activation is issued for the hardware ID already recorded in license.xml, if any.
        HardwareIdBox.Text = Main.ActivationHardwareId
    End Sub

    Public ReadOnly Property LicenseKey As String
        Get
            ' Spaces pasted around a key are dropped, and an empty box gives an empty string
            ' rather than Nothing.
            Return LicenseKeyBox.Text.Trim()
        End Get
    End Property

    Public ReadOnly Property ActivationKey As String
        Get
            Return ActivationKeyBox.Text.Trim()
        End Get
    End Property

    Public ReadOnly Property ActivationHardwareId As String
        Get
            ' The box is read when the property is called, so if the user edited the prefilled ID,
            ' the edited value is returned.
            Return HardwareIdBox.Text.Trim()
        End Get
    End Property

End Class
End Namespace
