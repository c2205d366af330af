<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HotelNewCheckOutForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HotelNewCheckOutForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dateCheckIn = New DevExpress.XtraEditors.DateEdit()
        Me.dateCheckOut = New DevExpress.XtraEditors.DateEdit()
        Me.btnAccept = New DevExpress.XtraEditors.SimpleButton()
        Me.btnClose = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.dateCheckIn.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateCheckIn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateCheckOut.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateCheckOut.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 19)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Check In:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(276, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 19)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Check Out:"
        '
        'dateCheckIn
        '
        Me.dateCheckIn.EditValue = Nothing
        Me.dateCheckIn.Location = New System.Drawing.Point(104, 25)
        Me.dateCheckIn.Name = "dateCheckIn"
        Me.dateCheckIn.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dateCheckIn.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.[True]
        Me.dateCheckIn.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dateCheckIn.Properties.CalendarTimeProperties.EditFormat.FormatString = "d"
        Me.dateCheckIn.Properties.CalendarTimeProperties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dateCheckIn.Properties.CalendarTimeProperties.Mask.EditMask = "g"
        Me.dateCheckIn.Properties.CalendarView = DevExpress.XtraEditors.Repository.CalendarView.[Classic]
        Me.dateCheckIn.Properties.DisplayFormat.FormatString = "g"
        Me.dateCheckIn.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dateCheckIn.Properties.EditFormat.FormatString = "g"
        Me.dateCheckIn.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dateCheckIn.Properties.Mask.EditMask = "g"
        Me.dateCheckIn.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.dateCheckIn.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.dateCheckIn.Properties.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        Me.dateCheckIn.Size = New System.Drawing.Size(154, 20)
        Me.dateCheckIn.TabIndex = 3
        '
        'dateCheckOut
        '
        Me.dateCheckOut.EditValue = Nothing
        Me.dateCheckOut.Location = New System.Drawing.Point(380, 25)
        Me.dateCheckOut.Name = "dateCheckOut"
        Me.dateCheckOut.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dateCheckOut.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.[True]
        Me.dateCheckOut.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dateCheckOut.Properties.CalendarTimeProperties.EditFormat.FormatString = "d"
        Me.dateCheckOut.Properties.CalendarTimeProperties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dateCheckOut.Properties.CalendarTimeProperties.Mask.EditMask = "g"
        Me.dateCheckOut.Properties.CalendarView = DevExpress.XtraEditors.Repository.CalendarView.[Classic]
        Me.dateCheckOut.Properties.DisplayFormat.FormatString = "g"
        Me.dateCheckOut.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dateCheckOut.Properties.EditFormat.FormatString = "g"
        Me.dateCheckOut.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dateCheckOut.Properties.Mask.EditMask = "g"
        Me.dateCheckOut.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.dateCheckOut.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.dateCheckOut.Properties.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        Me.dateCheckOut.Size = New System.Drawing.Size(154, 20)
        Me.dateCheckOut.TabIndex = 4
        '
        'btnAccept
        '
        Me.btnAccept.Location = New System.Drawing.Point(414, 76)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(124, 48)
        Me.btnAccept.TabIndex = 5
        Me.btnAccept.Text = "Inserisci"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(284, 76)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(124, 48)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Annulla"
        '
        'HotelNewCheckOutForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(548, 134)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.dateCheckOut)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dateCheckIn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HotelNewCheckOutForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MSDRApp - Inserimento Check Out"
        CType(Me.dateCheckIn.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateCheckIn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateCheckOut.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateCheckOut.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dateCheckIn As DevExpress.XtraEditors.DateEdit
    Friend WithEvents dateCheckOut As DevExpress.XtraEditors.DateEdit
    Friend WithEvents btnAccept As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnClose As DevExpress.XtraEditors.SimpleButton
End Class
