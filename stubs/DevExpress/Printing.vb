' Stands in for the DevExpress WinForms suite (not served): XtraPrinting's printable component link
' and XtraReports' reports and print tool. No renderer: a print link's document is the rows its grid
' shows (display texts) between the texts its page header and footer handlers draw, and a report's
' preview lists the data and parameters it was given, each in a plain preview window.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms

Namespace DevExpress.XtraPrinting
    Public Enum BorderSide
        None
    End Enum
    Public Enum PageInfo
        NumberOfTotal
        DateTime
    End Enum
    Public Enum ImageSizeMode
        Squeeze
    End Enum

    Public NotInheritable Class GraphicsDpi
        Public Const Pixel As Single = 96.0F
        Private Sub New()
        End Sub
    End Class

    Public Class BrickStyle
        ''' <summary>Il rettangolo allargato dei bordi: qui i riquadri non hanno bordo, così resta uguale.</summary>
        Public Function InflateBorderWidth(ByVal rect As RectangleF, ByVal dpi As Single) As RectangleF
            Return rect
        End Function
    End Class

    Public Class Brick
        Friend Property Text As String = ""
    End Class
    Public Class TextBrick
        Inherits Brick
    End Class
    Public Class PageInfoBrick
        Inherits TextBrick
    End Class

    ''' <summary>Superficie d'una zona di pagina: raccoglie i testi che vi si scrivono.</summary>
    Public Class BrickGraphics
        Friend ReadOnly Property Bricks As New List(Of Brick)
        Friend ReadOnly Property Font As New Font("Tahoma", 8.25F)
        Public Property ForeColor As Color = Color.Black
        Public Property ClientPageSize As SizeF
        Public ReadOnly Property DefaultBrickStyle As New BrickStyle

        Public Function MeasureString(ByVal text As String) As SizeF
            Return TextRenderer.MeasureText(text, Font)
        End Function

        Public Function DrawString(ByVal text As String, ByVal foreColor As Color, ByVal rect As RectangleF, ByVal sides As BorderSide) As TextBrick
            Dim b As New TextBrick With {.Text = text}
            Bricks.Add(b)
            Return b
        End Function

        ''' <summary>Un'informazione di pagina nel formato dato: la data d'oggi, o "pagina {0} di {1}" (l'anteprima è una pagina sola).</summary>
        Public Function DrawPageInfo(ByVal info As PageInfo, ByVal format As String, ByVal foreColor As Color, ByVal rect As RectangleF, ByVal sides As BorderSide) As PageInfoBrick
            Dim value As Object = If(info = PageInfo.DateTime, CObj(Date.Now), CObj(1))
            Dim b As New PageInfoBrick With {.Text = String.Format(CultureInfo.CurrentCulture, If(format, "{0}"), value, 1)}
            Bricks.Add(b)
            Return b
        End Function
    End Class

    Public Class CreateAreaEventArgs
        Inherits EventArgs
        Public ReadOnly Property Graph As BrickGraphics
        Public Sub New(ByVal graph As BrickGraphics)
            Me.Graph = graph
        End Sub
    End Class
    Public Delegate Sub CreateAreaEventHandler(ByVal sender As Object, ByVal e As CreateAreaEventArgs)

    Public Class PrintingSystem
        Inherits Component
    End Class

    ''' <summary>Stampa d'un componente (una griglia): le righe che mostra, fra intestazione e piede di pagina.</summary>
    Public Class PrintableComponentLink
        Inherits Component
        Public Property Component As Object
        Public Property Landscape As Boolean
        Public Property Margins As New Printing.Margins(100, 100, 100, 100)
        Public Event CreateMarginalHeaderArea As CreateAreaEventHandler
        Public Event CreateMarginalFooterArea As CreateAreaEventHandler

        ''' <summary>Il documento di CreateDocument: testi d'intestazione e di piede, righe.</summary>
        Friend ReadOnly Property HeaderTexts As New List(Of String)
        Friend ReadOnly Property FooterTexts As New List(Of String)
        Friend ReadOnly Property Rows As New DataTable("Righe")

        Public Sub New(ByVal ps As PrintingSystem)
        End Sub

        Public Sub CreateDocument()
            Dim page As New SizeF(If(Landscape, 1169, 827) - Margins.Left - Margins.Right, 40)
            Dim header As New BrickGraphics With {.ClientPageSize = page}
            Dim footer As New BrickGraphics With {.ClientPageSize = page}
            RaiseEvent CreateMarginalHeaderArea(Me, New CreateAreaEventArgs(header))
            RaiseEvent CreateMarginalFooterArea(Me, New CreateAreaEventArgs(footer))
            HeaderTexts.Clear()
            HeaderTexts.AddRange(header.Bricks.Select(Function(b) b.Text))
            FooterTexts.Clear()
            FooterTexts.AddRange(footer.Bricks.Select(Function(b) b.Text))
            Rows.Reset()
            Dim view = TryCast(TryCast(Component, XtraGrid.GridControl)?.MainView, XtraGrid.Views.Base.ColumnView)
            If view Is Nothing Then Return
            Dim cols = view.VisibleColumns().Where(Function(c) c.Buttons Is Nothing).ToList()
            For Each c In cols
                Rows.Columns.Add(New DataColumn With {.Caption = c.HeaderText})
            Next
            For r As Integer = 0 To view.RowCount - 1
                Dim row As Integer = r
                Rows.Rows.Add(cols.Select(Function(c) CObj(view.GetRowCellDisplayText(row, c))).ToArray())
            Next
            Dim foot As String = view.FooterText()
            If foot <> "" Then FooterTexts.Insert(0, foot)
        End Sub

        Public Sub ShowPreview()
            PreviewForm.Create("Anteprima di stampa", HeaderTexts, {Rows}, FooterTexts).Show()
        End Sub
    End Class

    ''' <summary>Finestra d'anteprima: righe di testo sopra e sotto, una scheda per tabella di dati.</summary>
    Friend NotInheritable Class PreviewForm
        Public Shared Function Create(ByVal title As String, ByVal top As IEnumerable(Of String), ByVal tables As IEnumerable(Of DataTable), ByVal bottom As IEnumerable(Of String)) As Form
            Dim f As New Form With {.Text = title, .Size = New Size(900, 600), .StartPosition = FormStartPosition.CenterScreen}
            Dim tabs As New TabControl With {.Dock = DockStyle.Fill}
            For Each t As DataTable In tables
                Dim grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .DataSource = t,
                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells}
                AddHandler grid.DataBindingComplete, Sub()
                                                         For Each c As DataGridViewColumn In grid.Columns
                                                             If t.Columns.Contains(c.DataPropertyName) Then c.HeaderText = t.Columns(c.DataPropertyName).Caption
                                                         Next
                                                     End Sub
                Dim page As New TabPage(t.TableName)
                page.Controls.Add(grid)
                tabs.TabPages.Add(page)
            Next
            f.Controls.Add(tabs)
            f.Controls.Add(New Label With {.Dock = DockStyle.Bottom, .AutoSize = False, .Height = 18 * Math.Max(1, bottom.Count()), .Text = String.Join(vbCrLf, bottom)})
            f.Controls.Add(New Label With {.Dock = DockStyle.Top, .AutoSize = False, .Height = 18 * Math.Max(1, top.Count()), .Text = String.Join(vbCrLf, top)})
            Return f
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraReports.Parameters
    Public Class Parameter
        Friend Property Name As String = ""
        Friend Property Description As String = ""
        Public Property Value As Object
    End Class

    Public Class ParameterCollection
        Inherits System.Collections.ObjectModel.Collection(Of Parameter)
        ''' <summary>Il parametro col nome dato; Nothing se il report non lo ha.</summary>
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Parameter
            Get
                Return Me.FirstOrDefault(Function(p) p.Name = name)
            End Get
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraReports.UI
    Public Class XRPictureBox
        Inherits Component
        Public Property BackColor As Color
        Public Property Borders As XtraPrinting.BorderSide
        Public Property Image As Image
        Public Property Size As Size
        Public Property Sizing As XtraPrinting.ImageSizeMode
        Public Property Location As Point
    End Class

    ''' <summary>Report: nome, tabella e parametri letti dal suo file .repx (XML), dati assegnati dal programma.</summary>
    Public Class XtraReport
        Inherits Component
        Friend Property Name As String = ""
        Friend Property DisplayName As String = ""
        Friend Property DataMember As String = ""
        Public Property DataSource As Object
        Public ReadOnly Property Parameters As New Parameters.ParameterCollection

        ''' <summary>
        ''' Legge un .repx XML: gli attributi Name, DisplayName e DataMember della radice e, in &lt;Parameters&gt;,
        ''' un elemento per parametro con gli attributi Name, Description e ValueInfo (il valore iniziale).
        ''' </summary>
        Public Shared Function FromFile(ByVal path As String, ByVal loadState As Boolean) As XtraReport
            Dim root As XElement = XDocument.Load(path).Root
            Dim r As New XtraReport With {.Name = If(root.@Name, ""), .DisplayName = If(root.@DisplayName, ""), .DataMember = If(root.@DataMember, "")}
            For Each p As XElement In root.Elements("Parameters").Elements()
                r.Parameters.Add(New Parameters.Parameter With {.Name = If(p.@Name, ""), .Description = If(p.@Description, ""), .Value = p.@ValueInfo})
            Next
            Return r
        End Function

        ''' <summary>Le tabelle dei dati: quella di DataMember per prima, poi le altre che hanno righe.</summary>
        Friend Function DataTables() As List(Of DataTable)
            Dim tables As New List(Of DataTable)
            Dim ds = TryCast(DataSource, DataSet)
            If ds IsNot Nothing Then
                tables.AddRange(ds.Tables.Cast(Of DataTable)().Where(Function(t) t.TableName = DataMember OrElse t.Rows.Count > 0).OrderBy(Function(t) If(t.TableName = DataMember, 0, 1)))
            ElseIf TypeOf DataSource Is DataTable Then
                tables.Add(DirectCast(DataSource, DataTable))
            ElseIf TypeOf DataSource Is DataView Then
                tables.Add(DirectCast(DataSource, DataView).ToTable())
            End If
            Dim pars As New DataTable("Parametri")
            pars.Columns.Add("Nome")
            pars.Columns.Add("Descrizione")
            pars.Columns.Add("Valore")
            For Each p In Parameters
                pars.Rows.Add(p.Name, p.Description, Convert.ToString(p.Value, CultureInfo.CurrentCulture))
            Next
            tables.Add(pars)
            Return tables
        End Function
    End Class

    ''' <summary>Mostra l'anteprima di un report: i suoi dati e i suoi parametri.</summary>
    Public Class ReportPrintTool
        Implements IDisposable
        Private ReadOnly Property Report As XtraReport
        Public Sub New(ByVal report As XtraReport)
            Me.Report = report
        End Sub

        Private Function Preview() As Form
            Return XtraPrinting.PreviewForm.Create("Anteprima - " & If(Report.DisplayName <> "", Report.DisplayName, Report.Name), {}, Report.DataTables(), {})
        End Function
        ''' <summary>L'anteprima, modale.</summary>
        Public Sub ShowRibbonPreviewDialog()
            Using f As Form = Preview()
                f.ShowDialog()
            End Using
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
