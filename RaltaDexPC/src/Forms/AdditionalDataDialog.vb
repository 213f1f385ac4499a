Imports RaltaDex.BLL.Core.Data

Namespace Forms
    ''' <summary>
    ''' Edits the list of additional variables; the list given is left as it is and the edited one is EditedData.
    ''' </summary>
    Public Class AdditionalDataDialog
        Inherits Controls.FormX

        Private ReadOnly lstVariables As New ListBox()
        Private ReadOnly txtName As New TextBox()
        Private ReadOnly cbType As New ComboBox()
        ''' <summary>
        ''' Holds a copy of the list given, made in New. Add and Remove change only this copy, so
        ''' the caller's list is untouched when the dialog is cancelled. The descriptors themselves
        ''' are shared with the caller's list.
        ''' </summary>
        Private ReadOnly _variables As List(Of VariableDescriptor)

        Public Sub New(ByVal definition As List(Of VariableDescriptor))
            _variables = New List(Of VariableDescriptor)(definition)
            Me.Text = Application.ProductName
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterParent
            Me.ClientSize = New Size(360, 300)
            lstVariables.SetBounds(12, 12, 336, 186)
            txtName.SetBounds(12, 208, 180, 20)
            cbType.DropDownStyle = ComboBoxStyle.DropDownList
            ' The entries are the names of VariableType. Selecting index 0 means cbType.Text
            ' always holds a name for btnAdd_Click to parse.
            cbType.Items.AddRange([Enum].GetNames(GetType(VariableType)))
            cbType.SelectedIndex = 0
            cbType.SetBounds(198, 207, 90, 21)
            Dim btnAdd As Button = NewButton(Resources.Texts._Label_Add, 294, 206, AddressOf btnAdd_Click)
            btnAdd.Width = 54
            NewButton(Resources.Texts._Label_Remove, 12, 265, AddressOf btnRemove_Click)
            ' These buttons have no Click handler. Their DialogResult closes the dialog and
            ' becomes the value ShowDialog returns.
            NewButton(Resources.Texts._Label_OK, 192, 265, Nothing).DialogResult = DialogResult.OK
            NewButton(Resources.Texts._Label_Cancel, 273, 265, Nothing).DialogResult = DialogResult.Cancel
            Me.Controls.AddRange(New Control() {lstVariables, txtName, cbType})
            ' Enter clicks Add only when FormX hands the key to the base form. That happens when
            ' the setting to move to the next field is off, or when a button has the focus.
            Me.AcceptButton = btnAdd
            RefreshList()
        End Sub

        ''' <summary>
        ''' Places a 75 × 23 button at the given point and adds it to the form. It is returned so
        ''' the caller can set more on it. A Nothing handler leaves Click unhandled.
        ''' </summary>
        Private Function NewButton(ByVal text As String, ByVal left As Integer, ByVal top As Integer, ByVal onClick As EventHandler) As Button
            Dim button As New Button()
            button.Text = text
            button.SetBounds(left, top, 75, 23)
            If onClick IsNot Nothing Then AddHandler button.Click, onClick
            Me.Controls.Add(button)
            Return button
        End Function

        ''' <summary>
        ''' This is the list the dialog edits, not a copy of it. It is meant to be read after
        ''' ShowDialog returns OK.
        ''' </summary>
        Public ReadOnly Property EditedData As List(Of VariableDescriptor)
            Get
                Return _variables
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds the list box from _variables in order. An item's index in the list box is
        ''' therefore the descriptor's index in _variables, which btnRemove_Click relies on.
        ''' </summary>
        Private Sub RefreshList()
            lstVariables.Items.Clear()
            For Each descriptor As VariableDescriptor In _variables
                lstVariables.Items.Add(String.Format("{0} ({1})", descriptor.Name, descriptor.DataType))
            Next
        End Sub

        ''' <summary>
        ''' A name is an identifier (a letter, then letters, digits or _) that no other variable has.
        ''' </summary>
        Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs)
            ' Example: " age_1 " is trimmed to "age_1" and passes. "1age" and "my var" fail the
            ' pattern. "AGE_1" is refused when "age_1" exists, because the compare ignores case.
            Dim name As String = txtName.Text.Trim()
            If Not System.Text.RegularExpressions.Regex.IsMatch(name, "^[A-Za-z][A-Za-z0-9_]*$") _
              OrElse _variables.Exists(Function(d) String.Compare(d.Name, name, True) = 0) Then
                Utils.ShowErrorBox(Resources.Texts.AdditionalDataDialog_MsgInvalidID)
                Exit Sub
            End If
            Dim descriptor As New VariableDescriptor()
            descriptor.Name = name
            ' cbType.Text is one of the enum names put into the box in New, so the parse finds it.
            descriptor.DataType = [Enum].Parse(GetType(VariableType), cbType.Text)
            _variables.Add(descriptor)
            txtName.Clear()
            RefreshList()
        End Sub

        Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As EventArgs)
            ' SelectedIndex is -1 when nothing is selected, and then nothing is removed.
            If lstVariables.SelectedIndex >= 0 Then
                _variables.RemoveAt(lstVariables.SelectedIndex)
                RefreshList()
            End If
        End Sub

    End Class
End Namespace
