Namespace Forms
    ''' <summary>
    ''' Asks for a column of the records grid and a range of its values; a blank bound leaves that
    ''' side of the range open.
    ''' </summary>
    Public Class NSFilterDialog
        Inherits Controls.FormX

        Private ReadOnly cbColumn As New ComboBox()
        Private ReadOnly txtFrom As New TextBox()
        Private ReadOnly txtTo As New TextBox()

        ''' <summary>
        ''' The columns are given by their headers, in the grid's order.
        ''' </summary>
        Public Sub New(ByVal columns As List(Of String))
            Me.Text = Application.ProductName
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterParent
            Me.ClientSize = New Size(340, 115)
            AddLabel(Resources.Texts.NSFilterDialog_SelectCondition, 15)
            AddLabel(Resources.Texts.NSFilterDialog_Range, 47)
            ' DropDownList allows only the listed headers, so the selection always stays a valid
            ' position in columns.
            cbColumn.DropDownStyle = ComboBoxStyle.DropDownList
            cbColumn.Items.AddRange(columns.ToArray())
            ' columns must hold at least one header, because selecting index 0 of an empty combo
            ' throws ArgumentOutOfRangeException.
            cbColumn.SelectedIndex = 0
            cbColumn.SetBounds(140, 12, 188, 21)
            txtFrom.SetBounds(140, 44, 88, 20)
            txtTo.SetBounds(240, 44, 88, 20)
            Dim btnOK As New Button()
            btnOK.Text = Resources.Texts._Label_OK
            ' Setting DialogResult on each button closes the dialog with that result when it is
            ' clicked, so no click handler is needed.
            btnOK.DialogResult = DialogResult.OK
            btnOK.SetBounds(172, 82, 75, 23)
            Dim btnCancel As New Button()
            btnCancel.Text = Resources.Texts._Label_Cancel
            btnCancel.DialogResult = DialogResult.Cancel
            btnCancel.SetBounds(253, 82, 75, 23)
            Me.Controls.AddRange(New Control() {cbColumn, txtFrom, txtTo, btnOK, btnCancel})
            ' Enter then presses OK and Esc presses Cancel.
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
        End Sub

        ''' <summary>
        ''' Labels sit in a fixed left column 125 wide that ends before the inputs at x = 140, and
        ''' top lines each label up with its row.
        ''' </summary>
        Private Sub AddLabel(ByVal text As String, ByVal top As Integer)
            Dim label As New Label()
            label.Text = text
            label.SetBounds(12, top, 125, 20)
            Me.Controls.Add(label)
        End Sub

        ''' <summary>
        ''' The position of the chosen header in the list given to the constructor, which follows
        ''' the grid's column order.
        ''' </summary>
        Public ReadOnly Property ColumnIndex As Integer
            Get
                Return cbColumn.SelectedIndex
            End Get
        End Property

        ''' <summary>
        ''' The raw text, neither trimmed nor parsed, so the caller does the parsing; an empty
        ''' string leaves that side of the range open.
        ''' </summary>
        Public ReadOnly Property RangeFrom As String
            Get
                Return txtFrom.Text
            End Get
        End Property

        Public ReadOnly Property RangeTo As String
            Get
                Return txtTo.Text
            End Get
        End Property

    End Class
End Namespace
