Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>Risorse del client (Resources.resx): immagini segnaposto vuote dove manca la grafica.</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("SMDRApp.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property icona() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icona"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property alerts_error() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("alerts_error"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property alerts_info() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("alerts_info"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property esci() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("esci"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property archivio() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("archivio"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property manutenzioni() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("manutenzioni"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property elimina_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("elimina_32"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property aggiungi_48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("aggiungi_48"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("edit"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property elimina_48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("elimina_48"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property changeFlag() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("changeFlag"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save_48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save_48"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property archivia_sveglia32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("archivia_sveglia32"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module

    ''' <summary>Seconda risorsa del client (Icons.resx), letta da Main.Designer.</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Icons
        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("SMDRApp.Icons", GetType(Icons).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend Shared ReadOnly Property filtro24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("filtro24"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property nofiltro24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("nofiltro24"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property stampa24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("stampa24"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property icona3_48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icona3_48"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property excel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("excel"), System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace
