' Shows a desktop alert popup through the DevExpress AlertControl, owned by the form passed to the
' constructor. Callers set the write-only properties first, then call showNotify. Each call builds
' a fresh AlertControl with an icon button, a bold font and an auto-close delay. When the alert
' form closes, the control and its font are disposed on the owner form's UI thread.
Imports System.Drawing
Imports DevExpress.XtraBars.Alerter

Public Class smdrNotify
    Private _ext As String = String.Empty
    Private _NotificationType As String = String.Empty
    Private _caption As String = String.Empty
    Private _text As String = String.Empty
    ''' <summary>
    ''' AutoFormDelay is in milliseconds, so 15000 keeps the alert on screen for 15 seconds unless
    ''' intervalDelay is set.
    ''' </summary>
    Private _intervalDelay As Integer = 15000
    Private _frm As Form
    Public Sub New(frm As Form)
        Me._frm = frm
    End Sub

    Public WriteOnly Property ext() As String
        Set(ByVal value As String)
            _ext = value.ToString()
        End Set
    End Property
    Public WriteOnly Property notificationType() As String
        Set(ByVal value As String)
            _NotificationType = value.ToString()
        End Set
    End Property
    Public WriteOnly Property text() As String
        Set(ByVal value As String)
            _text = value
        End Set
    End Property
    Public WriteOnly Property intervalDelay() As String
        Set(ByVal value As String)
            ' The string is converted implicitly to Integer, so "5000" gives a five-second alert.
            _intervalDelay = value
        End Set
    End Property

    Public WriteOnly Property caption() As String
        Set(ByVal value As String)
            _caption = value
        End Set
    End Property

    Public Sub showNotify()
        Dim img As Image = Nothing
        ' The string is compared with numeric cases: "0" picks the error image and "1" the info
        ' image. Any other value leaves img as Nothing, so the button shows no picture.
        Select Case _NotificationType
            Case 0
                img = My.Resources.alerts_error
            Case 1
                img = My.Resources.alerts_info
        End Select
        Dim buttImg As New AlertButton(img)
        buttImg.Hint = ""
        buttImg.Name = "btnImg"

        Dim alerter As New AlertControl
        ' Caption and text use the same font, so one instance serves both and is released once.
        Dim alertFont As New Font("Tahoma", 12, FontStyle.Bold)
        With alerter
            .AppearanceCaption.Font = alertFont
            .AppearanceCaption.Options.UseFont = True
            .AppearanceCaption.Options.UseTextOptions = True
            .AppearanceText.Font = alertFont
            .AppearanceText.Options.UseFont = True
            .AppearanceText.Options.UseTextOptions = True
            .AutoFormDelay = _intervalDelay
            .Buttons.Add(buttImg)
        End With
        Dim title As String = _caption
        Dim body As String = _text
        Dim info As New AlertInfo(title, body)
        AddHandler alerter.FormClosing, Sub(sender As Object, e As AlertFormClosingEventArgs)
                                            ' The window that showed the alert may have been closed meanwhile.
                                            If Not _frm.IsHandleCreated Then Return
                                            ' BeginInvoke queues disposal to run after the
                                            ' FormClosing handler returns, so the alerter is not
                                            ' disposed while it is still raising its own event.
                                            _frm.BeginInvoke(New Action(Sub()
                                                                            alerter.Dispose()
                                                                            alertFont.Dispose()
                                                                        End Sub))
                                        End Sub
        alerter.Show(_frm, info)
    End Sub

End Class
