<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HotelMaintenanceForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HotelMaintenanceForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnPurge = New DevExpress.XtraEditors.SimpleButton()
        Me.datePurge = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmbDelExt = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.chkSelAll = New System.Windows.Forms.CheckBox()
        Me.btnRemove = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.btnClose = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmbEditData = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.btnEdit = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.RoomsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DatabaseDataSet = New SMDRApp.databaseDataSet()
        Me.RoomsTableAdapter = New SMDRApp.databaseDataSetTableAdapters.RoomsTableAdapter()
        Me.TableAdapterManager = New SMDRApp.databaseDataSetTableAdapters.TableAdapterManager()
        Me.AlertsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.AlertsTableAdapter = New SMDRApp.databaseDataSetTableAdapters.AlertsTableAdapter()
        Me.TimedRemindersBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TimedRemindersTableAdapter = New SMDRApp.databaseDataSetTableAdapters.TimedRemindersTableAdapter()
        Me.RoomsActLogBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RoomsActLogTableAdapter = New SMDRApp.databaseDataSetTableAdapters.RoomsActLogTableAdapter()
        Me.GroupBox1.SuspendLayout()
        CType(Me.datePurge.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.datePurge.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.cmbDelExt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.cmbEditData.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RoomsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DatabaseDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlertsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimedRemindersBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RoomsActLogBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnPurge)
        Me.GroupBox1.Controls.Add(Me.datePurge)
        Me.GroupBox1.Controls.Add(Me.LabelControl1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(668, 87)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pulizia vecchi dati"
        '
        'btnPurge
        '
        Me.btnPurge.Enabled = False
        Me.btnPurge.Location = New System.Drawing.Point(531, 25)
        Me.btnPurge.Name = "btnPurge"
        Me.btnPurge.Size = New System.Drawing.Size(121, 37)
        Me.btnPurge.TabIndex = 3
        Me.btnPurge.Text = "Elimina dati"
        '
        'datePurge
        '
        Me.datePurge.EditValue = Nothing
        Me.datePurge.Location = New System.Drawing.Point(359, 34)
        Me.datePurge.Name = "datePurge"
        Me.datePurge.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.datePurge.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.[True]
        Me.datePurge.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.datePurge.Properties.CalendarView = DevExpress.XtraEditors.Repository.CalendarView.Vista
        Me.datePurge.Properties.DisplayFormat.FormatString = "g"
        Me.datePurge.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.datePurge.Properties.EditFormat.FormatString = "g"
        Me.datePurge.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.datePurge.Properties.Mask.EditMask = "g"
        Me.datePurge.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.datePurge.Properties.NullText = "Selezionare una data"
        Me.datePurge.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.datePurge.Properties.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        Me.datePurge.Size = New System.Drawing.Size(156, 20)
        Me.datePurge.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl1.Location = New System.Drawing.Point(13, 21)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(340, 46)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Cancella tutti i dati Hotel con data minore o uguale a quella indicata:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbDelExt)
        Me.GroupBox2.Controls.Add(Me.chkSelAll)
        Me.GroupBox2.Controls.Add(Me.btnRemove)
        Me.GroupBox2.Controls.Add(Me.LabelControl2)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 105)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(668, 90)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Rimozione interni dal gruppo Camere"
        '
        'cmbDelExt
        '
        Me.cmbDelExt.Location = New System.Drawing.Point(359, 33)
        Me.cmbDelExt.Name = "cmbDelExt"
        Me.cmbDelExt.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbDelExt.Properties.NullText = "Selezionare un interno"
        Me.cmbDelExt.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbDelExt.Size = New System.Drawing.Size(141, 20)
        Me.cmbDelExt.TabIndex = 7
        '
        'chkSelAll
        '
        Me.chkSelAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelAll.Location = New System.Drawing.Point(359, 62)
        Me.chkSelAll.Name = "chkSelAll"
        Me.chkSelAll.Size = New System.Drawing.Size(145, 21)
        Me.chkSelAll.TabIndex = 6
        Me.chkSelAll.Text = "Seleziona tutti gli interni"
        Me.chkSelAll.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Enabled = False
        Me.btnRemove.Location = New System.Drawing.Point(531, 33)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(121, 37)
        Me.btnRemove.TabIndex = 4
        Me.btnRemove.Text = "Rimuovi interno"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl2.Location = New System.Drawing.Point(13, 31)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(340, 49)
        Me.LabelControl2.TabIndex = 4
        Me.LabelControl2.Text = "Elimina un interno telefonico dalla lista delle Camere. Per aggiungerlo nuovament" & _
    "e sarà sufficiente impostare uno stato di chek-in o check-out tramite il telefon" & _
    "o operatore."
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(543, 276)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(136, 40)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Chiudi"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbEditData)
        Me.GroupBox3.Controls.Add(Me.btnEdit)
        Me.GroupBox3.Controls.Add(Me.LabelControl3)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(11, 201)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(668, 69)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Modifica dati"
        '
        'cmbEditData
        '
        Me.cmbEditData.Location = New System.Drawing.Point(360, 25)
        Me.cmbEditData.Name = "cmbEditData"
        Me.cmbEditData.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbEditData.Properties.NullText = "Selezionare un interno"
        Me.cmbEditData.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbEditData.Size = New System.Drawing.Size(141, 20)
        Me.cmbEditData.TabIndex = 8
        '
        'btnEdit
        '
        Me.btnEdit.Enabled = False
        Me.btnEdit.Location = New System.Drawing.Point(532, 16)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(121, 37)
        Me.btnEdit.TabIndex = 4
        Me.btnEdit.Text = "Modifica..."
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.LabelControl3.Location = New System.Drawing.Point(14, 21)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(378, 40)
        Me.LabelControl3.TabIndex = 4
        Me.LabelControl3.Text = "Modifica dei dati registrati. Selezionare un interno per accedere alla visualizza" & _
    "zione e modifica dei dati."
        '
        'RoomsBindingSource
        '
        Me.RoomsBindingSource.DataMember = "Rooms"
        Me.RoomsBindingSource.DataSource = Me.DatabaseDataSet
        '
        'DatabaseDataSet
        '
        Me.DatabaseDataSet.DataSetName = "databaseDataSet"
        Me.DatabaseDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'RoomsTableAdapter
        '
        Me.RoomsTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.AlertsTableAdapter = Nothing
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.CallsTableAdapter = Nothing
        Me.TableAdapterManager.ExtensionsTableAdapter = Nothing
        Me.TableAdapterManager.HotelDataTableAdapter = Nothing
        Me.TableAdapterManager.RoomsActLogTableAdapter = Nothing
        Me.TableAdapterManager.RoomsTableAdapter = Me.RoomsTableAdapter
        Me.TableAdapterManager.TimedRemindersTableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = SMDRApp.databaseDataSetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        '
        'AlertsBindingSource
        '
        Me.AlertsBindingSource.DataMember = "Alerts"
        Me.AlertsBindingSource.DataSource = Me.DatabaseDataSet
        '
        'AlertsTableAdapter
        '
        Me.AlertsTableAdapter.ClearBeforeFill = True
        '
        'TimedRemindersBindingSource
        '
        Me.TimedRemindersBindingSource.DataMember = "TimedReminders"
        Me.TimedRemindersBindingSource.DataSource = Me.DatabaseDataSet
        '
        'TimedRemindersTableAdapter
        '
        Me.TimedRemindersTableAdapter.ClearBeforeFill = True
        '
        'RoomsActLogBindingSource
        '
        Me.RoomsActLogBindingSource.DataMember = "RoomsActLog"
        Me.RoomsActLogBindingSource.DataSource = Me.DatabaseDataSet
        '
        'RoomsActLogTableAdapter
        '
        Me.RoomsActLogTableAdapter.ClearBeforeFill = True
        '
        'HotelMaintenanceForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(691, 328)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HotelMaintenanceForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMDRApp - Manutenzione dati Hotel"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.datePurge.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.datePurge.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.cmbDelExt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.cmbEditData.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RoomsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DatabaseDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlertsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimedRemindersBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RoomsActLogBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents datePurge As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnPurge As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnRemove As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DatabaseDataSet As SMDRApp.databaseDataSet
    Friend WithEvents RoomsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RoomsTableAdapter As SMDRApp.databaseDataSetTableAdapters.RoomsTableAdapter
    Friend WithEvents TableAdapterManager As SMDRApp.databaseDataSetTableAdapters.TableAdapterManager
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnEdit As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbDelExt As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cmbEditData As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents AlertsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents AlertsTableAdapter As SMDRApp.databaseDataSetTableAdapters.AlertsTableAdapter
    Friend WithEvents TimedRemindersBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TimedRemindersTableAdapter As SMDRApp.databaseDataSetTableAdapters.TimedRemindersTableAdapter
    Friend WithEvents RoomsActLogBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RoomsActLogTableAdapter As SMDRApp.databaseDataSetTableAdapters.RoomsActLogTableAdapter
End Class
