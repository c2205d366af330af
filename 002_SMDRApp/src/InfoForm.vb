''' <summary>
''' Finestra informazioni: versione del programma e codice rivenditore (RivID) del rilevatore.
''' </summary>
Public Class InfoForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblVersione As New Label()
    Friend WithEvents lblRivenditore As New Label()
    Friend WithEvents btnOK As New Button()

    Public Sub New(ByVal rivid As Integer?)
        Me.Text = "Info"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(320, 110)
        lblVersione.SetBounds(12, 12, 296, 20)
        ' The version is read from the assembly that contains InfoForm.
        lblVersione.Text = "SMDRApp Client - versione " & GetType(InfoForm).Assembly.GetName().Version.ToString()
        lblRivenditore.SetBounds(12, 40, 296, 20)
        ' A rivid of Nothing shows "non disponibile" instead of a number.
        lblRivenditore.Text = "Codice rivenditore: " & If(rivid.HasValue, CStr(rivid.Value), "non disponibile")
        btnOK.SetBounds(232, 74, 76, 26)
        btnOK.Text = "OK"
        ' With this DialogResult the OK button closes the dialog when it is shown with ShowDialog,
        ' and AcceptButton lets Enter do the same.
        btnOK.DialogResult = DialogResult.OK
        Me.AcceptButton = btnOK
        Me.Controls.AddRange(New Control() {lblVersione, lblRivenditore, btnOK})
    End Sub

End Class
