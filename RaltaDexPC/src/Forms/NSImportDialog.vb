Imports System.Text.RegularExpressions
Imports RaltaDex.BLL.Core

Namespace Forms
    ''' <summary>
    ''' Maps the columns of an imported file onto the fields of a survey record: one row per record field
    ''' (Survey.RecordFields) with a combo of the file's columns, blank for none. A column whose name matches the
    ''' field, ignoring case, spaces and punctuation, is picked at the start. Columns left out become additional variables.
    ''' </summary>
    Public Class NSImportDialog
        Inherits Controls.FormX

        ' One combo per record field, in the order of Survey.RecordFields; item 0 is the blank "none".
        Private ReadOnly _combos As New List(Of ComboBox)

        Public Sub New(ByVal columns As List(Of String))
            Me.Text = Resources.Texts.NSImportDialog_Title
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterParent
            Me.ClientSize = New Size(400, 540)
            Dim table As New TableLayoutPanel()
            table.Dock = DockStyle.Fill
            table.AutoScroll = True
            table.Padding = New Padding(8)
            table.ColumnCount = 2
            ' A last, empty row takes the height left over.
            table.RowCount = Survey.RecordFields.Length + 1
            For Each field As String In Survey.RecordFields
                Dim label As New Label()
                label.Text = Regex.Replace(field, "(?<=[a-z])(?=[A-Z])", " ")
                label.AutoSize = True
                label.Anchor = AnchorStyles.Left
                Dim combo As New ComboBox()
                combo.DropDownStyle = ComboBoxStyle.DropDownList
                combo.Width = 220
                combo.Items.Add(String.Empty)
                combo.Items.AddRange(columns.ToArray())
                combo.SelectedIndex = columns.FindIndex(Function(c) Simplify(c) = Simplify(field)) + 1
                table.Controls.Add(label)
                table.Controls.Add(combo)
                _combos.Add(combo)
            Next
            Dim buttons As New FlowLayoutPanel()
            buttons.Dock = DockStyle.Bottom
            buttons.FlowDirection = FlowDirection.RightToLeft
            buttons.Height = 36
            Dim btnCancel As New Button()
            btnCancel.Text = Resources.Texts._Label_Cancel
            btnCancel.DialogResult = DialogResult.Cancel
            Dim btnOK As New Button()
            btnOK.Text = Resources.Texts._Label_OK
            btnOK.DialogResult = DialogResult.OK
            buttons.Controls.Add(btnCancel)
            buttons.Controls.Add(btnOK)
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            Me.Controls.Add(table)
            Me.Controls.Add(buttons)
        End Sub

        ''' <summary>
        ''' The file column picked for each record field (Survey.RecordFields); fields without one are left out.
        ''' </summary>
        Public ReadOnly Property Mappings As Dictionary(Of String, String)
            Get
                Dim result As New Dictionary(Of String, String)
                For i As Integer = 0 To _combos.Count - 1
                    If _combos(i).SelectedIndex > 0 Then result.Add(Survey.RecordFields(i), CStr(_combos(i).SelectedItem))
                Next
                Return result
            End Get
        End Property

        Private Shared Function Simplify(ByVal name As String) As String
            Return Regex.Replace(name, "[^A-Za-z0-9]", String.Empty).ToLowerInvariant()
        End Function

    End Class
End Namespace
