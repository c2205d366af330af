' A Windows Forms dialog for editing call-cost settings kept in costplan.xml in the application's
' startup folder. Load fills four fixed plans (Plan0 to Plan3, each with a Cost and an SR box) and
' a grid of custom number patterns from that file. Save writes the same structure back element by
' element, calls Main.restartService and closes. The add and remove buttons change only the grid,
' so nothing reaches disk until Save. Call types travel as strings in the UI and as integers 0 to
' 4 in the file, so both Select Case mappings must match the TypeCombo items.
Imports System.Xml

Namespace SMDRApp_Service_Config
Public Class ConfCosts

    ''' <summary>
    ''' Set only by readConfigFile, through ReadXml's inferred schema: each element with children
    ''' becomes a table, so Plan0 to Plan3 become one-row tables with Cost and SR columns.
    ''' </summary>
    Dim costPlanSet As DataSet

    Public Sub New()
        InitializeComponent()

        'Add types
        TypeCombo.Items.Add("URBANA")
        TypeCombo.Items.Add("INTERURBANA")
        TypeCombo.Items.Add("INTERNAZIONALE")
        TypeCombo.Items.Add("CELLULARE")
        TypeCombo.Items.Add("ALTRO")
        ' ALTRO is the default type, and AddButton_Click selects it again after each insert.
        TypeCombo.SelectedItem = "ALTRO"
    End Sub

    Private Sub ConfCosts_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Start config
        CostEdit.Text = "0,0000"
        SrEdit.Text = "0,0000"

        ' readConfigFile returns False both when the file is missing and when it fails to parse,
        ' so the File.Exists check tells the two cases apart.
        If Not readConfigFile() Then
            Dim dir = Application.StartupPath
            If IO.File.Exists(dir + "\costplan.xml") Then
                MessageBox.Show("Errore durante la lettura delle impostazioni. Potrebbe essere necessario cancellare manualmente il file costplan.xml e reinserire manualmente le impostazioni relative i costi delle chiamate.", "ERRORE", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' An existing but unreadable file ends the dialog, so a broken file is never
                ' overwritten with defaults.
                Me.Close()
            Else
                'Se siamo qui il file con la configurazione dei costi non è stato trovato -> configuriamoci vuoti
                Plan0CostEdit.Text = "0,0000"
                Plan0SrEdit.Text = "0,0000"
                Plan1CostEdit.Text = "0,0000"
                Plan1SrEdit.Text = "0,0000"
                Plan2CostEdit.Text = "0,0000"
                Plan2SrEdit.Text = "0,0000"
                Plan3CostEdit.Text = "0,0000"
                Plan3SrEdit.Text = "0,0000"
                Grid.Rows.Clear()
                MessageBox.Show("Il file con le impostazioni dei costi di chiamata non è stato trovato. Reinserire manualmente le impostazioni e salvare.", "INFO", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

    End Sub

    Private Function readConfigFile() As Boolean
        ' Assigning to the function name sets its return value, which stays False unless every
        ' step of the Try completes.
        readConfigFile = False
        Dim dir = Application.StartupPath
        Dim myFile As String = dir + "\costplan.xml"
        If IO.File.Exists(myFile) Then
            Try
                costPlanSet = New DataSet()
                costPlanSet.ReadXml(myFile)

                'Plan0
                Plan0CostEdit.Text = String.Format("{0:F4}", CDec(costPlanSet.Tables("Plan0").Rows(0)("Cost")))
                Plan0SrEdit.Text = String.Format("{0:F4}", CDec(costPlanSet.Tables("Plan0").Rows(0)("SR")))

                'Plan1
                Plan1CostEdit.Text = String.Format("{0:F4}", CDec(costPlanSet.Tables("Plan1").Rows(0)("Cost")))
                Plan1SrEdit.Text = String.Format("{0:F4}", CDec(costPlanSet.Tables("Plan1").Rows(0)("SR")))

                'Plan2
                Plan2CostEdit.Text = String.Format("{0:F4}", CDec(costPlanSet.Tables("Plan2").Rows(0)("Cost")))
                Plan2SrEdit.Text = String.Format("{0:F4}", CDec(costPlanSet.Tables("Plan2").Rows(0)("SR")))

                'Plan3
                Plan3CostEdit.Text = String.Format("{0:F4}", CDec(costPlanSet.Tables("Plan3").Rows(0)("Cost")))
                Plan3SrEdit.Text = String.Format("{0:F4}", CDec(costPlanSet.Tables("Plan3").Rows(0)("SR")))

                'Pers
                If costPlanSet.Tables("PersPlan") IsNot Nothing Then
                    Dim PersPlan As DataRow
                    For Each PersPlan In costPlanSet.Tables("PersPlan").Rows
                        ' Codes 0 to 4 map back to the TypeCombo strings. Any other code leaves s
                        ' empty, and SaveButton_Click then writes that row's type as -1.
                        Dim elem As Integer = CInt(PersPlan("Type"))
                        Dim s As String = ""
                        'Type Control
                        Select Case elem
                            Case 0
                                s = "URBANA"
                            Case 1
                                s = "INTERURBANA"
                            Case 2
                                s = "INTERNAZIONALE"
                            Case 3
                                s = "CELLULARE"
                            Case 4
                                s = "ALTRO"
                        End Select
                        ' The value order must match the grid's column order (Descrizione, Numero,
                        ' Tipo, Costo, SR), which SaveButton_Click reads back by name.
                        Grid.Rows.Add(PersPlan("Desc"), PersPlan("Mask"), s, String.Format("{0:F4}", CDec(PersPlan("Cost"))), String.Format("{0:F4}", CDec(PersPlan("SR"))))
                    Next
                End If

                ' ClearSelection raises SelectionChanged, whose handler enables RemoveButton, so
                ' the button is disabled only afterwards.
                Grid.ClearSelection()
                RemoveButton.Enabled = False
                readConfigFile = True
            Catch ex As Exception
                readConfigFile = False
            End Try
        End If
    End Function

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

        Dim dir = Application.StartupPath
        Dim myFile As String = dir + "\costplan.xml"
        ' The file is created or overwritten at once, and WriteStartDocument(True) marks the
        ' document standalone.
        Dim writer As New XmlTextWriter(myFile, System.Text.Encoding.UTF8)
        writer.WriteStartDocument(True)
        writer.Formatting = Formatting.Indented
        writer.Indentation = 4

        ' Root CostPlan holds Plan0 to Plan3, then a Pers element that wraps one PersPlan per grid
        ' row. These are the table names readConfigFile looks up.
        writer.WriteStartElement("CostPlan")

        'Plan0
        writer.WriteStartElement("Plan0")
        'Cost
        writer.WriteStartElement("Cost")
        ' Box text is written as typed, without validation. Text that CDec cannot parse makes the
        ' next load fail and close the dialog.
        writer.WriteString(Plan0CostEdit.Text)
        writer.WriteEndElement()
        'SR
        writer.WriteStartElement("SR")
        writer.WriteString(Plan0SrEdit.Text)
        writer.WriteEndElement()
        writer.WriteEndElement()

        'Plan1
        writer.WriteStartElement("Plan1")
        'Cost
        writer.WriteStartElement("Cost")
        writer.WriteString(Plan1CostEdit.Text)
        writer.WriteEndElement()
        'SR
        writer.WriteStartElement("SR")
        writer.WriteString(Plan1SrEdit.Text)
        writer.WriteEndElement()
        writer.WriteEndElement()

        'Plan2
        writer.WriteStartElement("Plan2")
        'Cost
        writer.WriteStartElement("Cost")
        writer.WriteString(Plan2CostEdit.Text)
        writer.WriteEndElement()
        'SR
        writer.WriteStartElement("SR")
        writer.WriteString(Plan2SrEdit.Text)
        writer.WriteEndElement()
        writer.WriteEndElement()

        'Plan3
        writer.WriteStartElement("Plan3")
        'Cost
        writer.WriteStartElement("Cost")
        writer.WriteString(Plan3CostEdit.Text)
        writer.WriteEndElement()
        'SR
        writer.WriteStartElement("SR")
        writer.WriteString(Plan3SrEdit.Text)
        writer.WriteEndElement()
        writer.WriteEndElement()

        'Pers
        writer.WriteStartElement("Pers")
        ' Each grid row becomes one PersPlan element, written in grid order.
        For Each row As DataGridViewRow In Grid.Rows

            'Get Type
            Dim type As Integer = -1
            ' This reverses the mapping in readConfigFile. A cell matching none of the five
            ' strings keeps type at -1.
            Select Case row.Cells("Tipo").Value
                Case "URBANA"
                    type = 0
                Case "INTERURBANA"
                    type = 1
                Case "INTERNAZIONALE"
                    type = 2
                Case "CELLULARE"
                    type = 3
                Case "ALTRO"
                    type = 4
            End Select

            writer.WriteStartElement("PersPlan")
            'Desc
            writer.WriteStartElement("Desc")
            writer.WriteString(CStr(row.Cells("Descrizione").Value))
            writer.WriteEndElement()
            'Mask
            writer.WriteStartElement("Mask")
            writer.WriteString(CStr(row.Cells("Numero").Value))
            writer.WriteEndElement()
            'Type
            writer.WriteStartElement("Type")
            writer.WriteString(CStr(type))
            writer.WriteEndElement()
            'Cost
            writer.WriteStartElement("Cost")
            writer.WriteString(CStr(row.Cells("Costo").Value))
            writer.WriteEndElement()
            'SR
            writer.WriteStartElement("SR")
            writer.WriteString(CStr(row.Cells("SR").Value))
            writer.WriteEndElement()
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()

        writer.WriteEndElement()
        writer.WriteEndDocument()
        ' Closing flushes and releases the file before the service restart is requested.
        writer.Close()
        MessageBox.Show("Impostazioni salvate correttamente.", "INFO", MessageBoxButtons.OK)

        'Service Restart
        Main.restartService()

        Me.Close()
    End Sub

    ''' <summary>
    ''' Each Leave handler assigns the box's text to itself, so the typed value stays as it is and
    ''' is saved unchanged.
    ''' </summary>
    Private Sub Plan0CostEdit_Leave(sender As Object, e As EventArgs) Handles Plan0CostEdit.Leave
        Plan0CostEdit.Text = Plan0CostEdit.Text
    End Sub

    Private Sub Plan0SrEdit_Leave(sender As Object, e As EventArgs) Handles Plan0SrEdit.Leave
        Plan0SrEdit.Text = Plan0SrEdit.Text
    End Sub

    Private Sub Plan1CostEdit_Leave(sender As Object, e As EventArgs) Handles Plan1CostEdit.Leave
        Plan1CostEdit.Text = Plan1CostEdit.Text
    End Sub

    Private Sub Plan1SrEdit_Leave(sender As Object, e As EventArgs) Handles Plan1SrEdit.Leave
        Plan1SrEdit.Text = Plan1SrEdit.Text
    End Sub

    Private Sub Plan2CostEdit_Leave(sender As Object, e As EventArgs) Handles Plan2CostEdit.Leave
        Plan2CostEdit.Text = Plan2CostEdit.Text
    End Sub

    Private Sub Plan2SrEdit_Leave(sender As Object, e As EventArgs) Handles Plan2SrEdit.Leave
        Plan2SrEdit.Text = Plan2SrEdit.Text
    End Sub

    Private Sub Plan3CostEdit_Leave(sender As Object, e As EventArgs) Handles Plan3CostEdit.Leave
        Plan3CostEdit.Text = Plan3CostEdit.Text
    End Sub

    Private Sub Plan3SrEdit_Leave(sender As Object, e As EventArgs) Handles Plan3SrEdit.Leave
        Plan3SrEdit.Text = Plan3SrEdit.Text
    End Sub

    Private Sub CostEdit_Leave(sender As Object, e As EventArgs) Handles CostEdit.Leave
        CostEdit.Text = CostEdit.Text
    End Sub

    Private Sub SrEdit_Leave(sender As Object, e As EventArgs) Handles SrEdit.Leave
        SrEdit.Text = SrEdit.Text
    End Sub

    ''' <summary>
    ''' Any selection change, even one to no rows, enables the button, so RemoveButton_Click checks
    ''' the selection count itself.
    ''' </summary>
    Private Sub Grid_SelectionChanged(sender As Object, e As EventArgs) Handles Grid.SelectionChanged
        RemoveButton.Enabled = True
    End Sub

    Private Sub NumberEdit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles NumberEdit.KeyPress
        ' Only digits, '*' and Backspace get through. Setting Handled drops the keystroke.
        If (e.KeyChar > "9" Or e.KeyChar < "0") And e.KeyChar <> "*" And e.KeyChar <> vbBack Then 'Number and Backspace and *
            e.Handled = True
        End If
        ' Once a '*' sits after the first character, every key but Backspace is blocked. "06*"
        ' gives index 2 and blocks; "*5" gives index 0 and still accepts input.
        If (NumberEdit.Text.IndexOf("*") > 0 And Not e.KeyChar = vbBack) Then
            e.Handled = True
        End If
    End Sub

    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click

        'Reset
        Grid.ClearSelection()
        RemoveButton.Enabled = False

        'Controls
        If DescriptionEdit.Text = Nothing Then
            MessageBox.Show("Indicare una descrizione per la numerazione.", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            DescriptionEdit.Focus()
            Exit Sub
        End If

        If NumberEdit.Text = Nothing Then
            MessageBox.Show("Inserire un filtro per la numerazione.", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            NumberEdit.Focus()
            Exit Sub
        End If

        'Check for doubles
        For Each row As DataGridViewRow In Grid.Rows
            ' The duplicate check matches the pattern text exactly. Rows differing only in
            ' description or type still count as duplicates.
            If NumberEdit.Text = row.Cells("Numero").Value Then
                MessageBox.Show("Numerazione già inserita.", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                NumberEdit.Focus()
                Exit Sub
            End If
        Next

        ' The cost and SR text go into the grid as typed, with no reformatting to four decimals.
        Grid.Rows.Add(DescriptionEdit.Text, NumberEdit.Text, TypeCombo.SelectedItem, CostEdit.Text, SrEdit.Text)

        'Reset form
        DescriptionEdit.Text = Nothing
        NumberEdit.Text = Nothing
        CostEdit.Text = "0,0000"
        SrEdit.Text = "0,0000"
        TypeCombo.SelectedItem = "ALTRO"

    End Sub

    Private Sub RemoveButton_Click(sender As Object, e As EventArgs) Handles RemoveButton.Click
        ' Guards against the click arriving when SelectionChanged has enabled the button but no
        ' row is selected.
        If Grid.SelectedRows.Count = 0 Then Exit Sub
        ' Only the first selected row is removed, even if several are selected.
        Grid.Rows.RemoveAt(Grid.SelectedRows(0).Index)
        Grid.ClearSelection()
        RemoveButton.Enabled = False
    End Sub

End Class
End Namespace
