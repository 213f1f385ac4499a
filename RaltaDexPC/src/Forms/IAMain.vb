Imports RaltaDex.BLL
Imports RaltaDex.BLL.Core

Namespace Forms
    ''' <summary>
    ''' Individual assessment: the list of children, the selected child and its visits.
    ''' </summary>
    Public Class IAMain
        Inherits Controls.FormX

        Private ReadOnly lstChildren As New ListBox()
        Private ReadOnly pnlChild As New Panel()
        Private ReadOnly txtID As New TextBox()
        Private ReadOnly txtFirstName As New TextBox()
        Private ReadOnly txtLastName As New TextBox()
        Private ReadOnly rbMale As New RadioButton()
        Private ReadOnly rbFemale As New RadioButton()
        Private ReadOnly dtpDateOfBirth As New DateTimePicker()
        Private ReadOnly lblNbVisits As New Label()
        Private ReadOnly lvVisits As New ListView()
        ' The address fields by the Address property they show; a field filled from a list is a ComboBox.
        Private ReadOnly _addressFields As New Dictionary(Of String, Control)
        ''' <summary>
        ''' Read once when the form is made. It fills the Country drop-down and maps a chosen
        ''' country name back to its CountryID for the SALB lists.
        ''' </summary>
        Private ReadOnly _countries As List(Of Reference.Country) = Reference.Country.GetCountries(True)

        ''' <summary>
        ''' The list from the last LoadChildList. It supplies the list box items, and DeleteChild
        ''' removes and stores through it.
        ''' </summary>
        Private _children As BaseDataList(Of Child)
        ''' <summary>
        ''' The child shown in the panel. It may be a new child that is not in _children. When it is
        ''' Nothing, the panel is disabled. The field events write straight into this object.
        ''' </summary>
        Private _currentChild As Child
        ' Set while the controls are filled by code, so that their events write nothing back.
        Private _suspendEvents As Boolean

        Public Sub New()
            Me.Text = Resources.Texts._Label_IA
            Me.ClientSize = New Size(960, 620)
            Me.StartPosition = FormStartPosition.CenterScreen
            ' The stored visits read their additional data into the program's template.
            Visit.AdditionalDataTemplate = Program.AppSettings.IAAdditionalDataTemplate

            ' Docking runs from the last control added, so the filling panel comes first.
            pnlChild.Dock = DockStyle.Fill
            Me.Controls.Add(pnlChild)
            Dim left As New Panel()
            left.Dock = DockStyle.Left
            left.Width = 240
            lstChildren.Dock = DockStyle.Fill
            ' Each Child in the list box is shown by its DisplayName property.
            lstChildren.DisplayMember = "DisplayName"
            left.Controls.Add(lstChildren)
            Dim title As New Label()
            title.Text = Resources.Texts.IAMain_Children
            title.Dock = DockStyle.Top
            left.Controls.Add(title)
            Me.Controls.Add(left)
            Dim ts As New ToolStrip()
            AddTool(ts, Resources.Texts.IAMain_ChildTitleNew, Properties.Resources.Mobile_Toolbar_AddNew, AddressOf NewChild)
            AddTool(ts, Resources.Texts._Label_Delete, Properties.Resources.Mobile_Toolbar_Delete, AddressOf DeleteChild)
            AddTool(ts, Resources.Texts._Label_Save, Properties.Resources.Mobile_Toolbar_Save, AddressOf SaveClick)
            AddTool(ts, Resources.Texts._Label_Cancel, Properties.Resources.Mobile_Toolbar_Cancel, AddressOf CancelChanges)
            ' The options dialog is shown modally, and its result is not used.
            AddTool(ts, Resources.Texts._Label_Options, Properties.Resources.Mobile_Toolbar_Options, Sub() Call New IAOptionsDialog().ShowDialog(Me))
            AddTool(ts, Resources.Texts._Label_AdditionalData, Nothing, AddressOf EditAdditionalData)
            AddTool(ts, Resources.Texts._Label_Help, Properties.Resources.Mobile_Help_16, Sub() Start.ShowHelp("IA"))
            ' Because it is added last, the tool strip takes the top edge first. The left panel
            ' and pnlChild then share what remains.
            Me.Controls.Add(ts)

            AddField(Resources.Texts._Label_ID, txtID, 10)
            AddField(Resources.Texts._Reports_FirstName, txtFirstName, 40)
            AddField(Resources.Texts._Reports_LastName, txtLastName, 70)
            rbMale.Text = Resources.Texts._Value_GenderMale
            AddField(Resources.Texts._Label_Sex, rbMale, 100)
            ' Set after AddField, which gives every field a width of 200 px. The male button then
            ' spans x 140 to 230, leaving room for the female button at x 240.
            rbMale.Width = 90
            rbFemale.Text = Resources.Texts._Value_GenderFemale
            rbFemale.SetBounds(240, 100, 100, 22)
            pnlChild.Controls.Add(rbFemale)
            dtpDateOfBirth.Format = DateTimePickerFormat.Short
            AddField(Resources.Texts._Reports_DateOfBirth, dtpDateOfBirth, 130)
            ' The address: lists or typed text, as the settings' address reference data say.
            Dim refData As Integer = Program.AppSettings.AddressRefData
            ' lists is the AddressLists bit mask only when lists are chosen. Otherwise it is 0,
            ' which makes every bit test below false. Example: AddressLists 6 (2 + 4) makes state
            ' and province drop-downs, while district stays a text box.
            Dim lists As Integer = If(refData = Config.AddressReference.UseLists, Program.AppSettings.AddressLists, 0)
            Dim salb As Boolean = refData = Config.AddressReference.UseSALB
            ' The order of these calls fixes both the rows, 26 px apart, and the order in which
            ' ShowChild fills the fields. Country must come before the two SALB levels.
            AddAddressField("StreetInfo", Resources.Texts.IAMain_Street, Nothing)
            AddAddressField("Place", Resources.Texts.IAMain_Place, Nothing)
            AddAddressField("ZIP", Resources.Texts.IAMain_ZIP, Nothing)
            AddAddressField("District", Resources.Texts.IAMain_District, If((lists And 8) = 8, Reference.GeographicalData.GetAll(Reference.GeographicalData.DataType.District, True), Nothing))
            AddAddressField("Province", Resources.Texts.IAMain_Province, If((lists And 4) = 4, Reference.GeographicalData.GetAll(Reference.GeographicalData.DataType.Province, True), Nothing))
            AddAddressField("StateName", Resources.Texts.IAMain_State, If((lists And 2) = 2, Reference.GeographicalData.GetAll(Reference.GeographicalData.DataType.State, True), Nothing))
            ' With SALB, the country is always a drop-down, because its name is used to find the
            ' country whose SALB boundaries are listed.
            AddAddressField("Country", Resources.Texts._Reports_Country, If(salb OrElse (lists And 1) = 1, _countries.Select(Function(c) c.Name).ToList(), Nothing))
            If salb Then
                ' These start empty. RefillSALB fills them from the chosen country and first
                ' level.
                AddAddressField("SALBLevel1", Resources.Texts.IAMain_SALBLevel1, New List(Of String))
                AddAddressField("SALBLevel2", Resources.Texts.IAMain_SALBLevel2, New List(Of String))
            End If
            AddAddressField("PhoneNumber", Resources.Texts.IAMain_Phone, Nothing)
            AddAddressField("Email", Resources.Texts.IAMain_Email, Nothing)

            lblNbVisits.SetBounds(10, 335, 100, 20)
            pnlChild.Controls.Add(lblNbVisits)
            AddButton(Resources.Texts.IAVisitDialog_TitleNew, 120, AddressOf NewVisit)
            AddButton(Resources.Texts._Label_Open, 220, AddressOf OpenVisit)
            AddButton(Resources.Texts._Label_Delete, 320, AddressOf DeleteVisits)
            lvVisits.SetBounds(10, 360, 690, 230)
            lvVisits.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            lvVisits.View = View.Details
            lvVisits.FullRowSelect = True
            lvVisits.HideSelection = False
            lvVisits.Columns.Add(Resources.Texts._Reports_DateOfVisit, 120)
            lvVisits.Columns.Add(Resources.Texts._Label_WeightKg, 100)
            lvVisits.Columns.Add(Resources.Texts._Label_LengthHeightCm, 140)
            pnlChild.Controls.Add(lvVisits)

            For Each c As Control In New Control() {txtID, txtFirstName, txtLastName}
                AddHandler c.TextChanged, AddressOf ChildFieldChanged
            Next
            AddHandler rbMale.CheckedChanged, AddressOf ChildFieldChanged
            AddHandler rbFemale.CheckedChanged, AddressOf ChildFieldChanged
            AddHandler dtpDateOfBirth.ValueChanged, AddressOf ChildFieldChanged
            AddHandler lstChildren.SelectedIndexChanged, AddressOf lstChildren_SelectedIndexChanged
            AddHandler lvVisits.DoubleClick, AddressOf OpenVisit
            ' Closing is cancelled only when AskForSave returns False, that is, when the user
            ' chose to save and the save failed.
            AddHandler Me.FormClosing, Sub(sender, e) e.Cancel = Not AskForSave()

            ' The form starts with no child selected, so the panel is disabled and empty.
            LoadChildList(Nothing)
        End Sub

#Region "Layout"

        Private Shared Sub AddTool(ByVal ts As ToolStrip, ByVal text As String, ByVal image As Image, ByVal onClick As EventHandler)
            Dim button As New ToolStripButton(text, image, onClick)
            button.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            ts.Items.Add(button)
        End Sub

        ''' <summary>
        ''' The 120 px label sits at left, and the field starts 130 px to its right. The label is 3
        ''' px lower so its text lines up with the field's. Both go into pnlChild.
        ''' </summary>
        Private Sub AddField(ByVal text As String, ByVal field As Control, ByVal top As Integer, Optional ByVal left As Integer = 10)
            Dim label As New Label()
            label.Text = text
            label.SetBounds(left, top + 3, 120, 20)
            field.SetBounds(left + 130, top, 200, 22)
            pnlChild.Controls.Add(label)
            pnlChild.Controls.Add(field)
        End Sub

        Private Sub AddButton(ByVal text As String, ByVal left As Integer, ByVal onClick As EventHandler)
            Dim button As New Button()
            button.Text = text
            button.SetBounds(left, 330, 90, 25)
            AddHandler button.Click, onClick
            pnlChild.Controls.Add(button)
        End Sub

        ''' <summary>
        ''' An address field in the right column: a drop-down of the names given (and an empty entry), else a text box.
        ''' </summary>
        Private Sub AddAddressField(ByVal name As String, ByVal text As String, ByVal items As IList)
            Dim field As Control = New TextBox()
            If items IsNot Nothing Then
                Dim combo As New ComboBox()
                combo.DropDownStyle = ComboBoxStyle.DropDownList
                ' The empty first entry lets a drop-down stand for no value. SetFieldText selects
                ' it for Nothing or for a name that is not listed.
                combo.Items.Add(String.Empty)
                For Each item As String In items
                    combo.Items.Add(item)
                Next
                AddHandler combo.SelectedIndexChanged, AddressOf AddressFieldChanged
                field = combo
            Else
                AddHandler field.TextChanged, AddressOf AddressFieldChanged
            End If
            ' Rows follow the number of address fields already added, in the column at x 360.
            ' Example: the fifth field (Count 4) goes at top 10 + 26 × 4 = 114.
            AddField(text, field, 10 + 26 * _addressFields.Count, 360)
            ' The key must be the name of an Address property, because CallByName reads and writes
            ' the property by this name.
            _addressFields.Add(name, field)
        End Sub

#End Region

#Region "Children"

        ''' <summary>
        ''' Reads the children again and shows the one with the ChildID of selected (none when Nothing or not stored).
        ''' </summary>
        Private Sub LoadChildList(ByVal selected As Child)
            ' Reading the list again drops any unsaved edits made to the objects of the previous
            ' list.
            _children = Child.GetAllChildren()
            Dim match As Child = Nothing
            ' Matched by ChildID rather than by reference, because selected may come from the
            ' previous list.
            If selected IsNot Nothing Then match = _children.SmartFind("ChildID", selected.ChildID)
            ' Suspended so that setting SelectedItem does not run
            ' lstChildren_SelectedIndexChanged, which would ask to save again.
            _suspendEvents = True
            lstChildren.Items.Clear()
            lstChildren.Items.AddRange(_children.ToArray())
            lstChildren.SelectedItem = match
            _suspendEvents = False
            ' match is Nothing when selected is Nothing or its ChildID is not found, and ShowChild
            ' then empties the panel.
            ShowChild(match)
        End Sub

        ''' <summary>
        ''' Makes c the current child and fills the controls from it; Nothing empties and disables them.
        ''' </summary>
        Private Sub ShowChild(ByVal c As Child)
            _currentChild = c
            pnlChild.Enabled = c IsNot Nothing
            _suspendEvents = True
            ' A blank Child only supplies empty values for the controls; _currentChild stays
            ' Nothing.
            If c Is Nothing Then c = New Child()
            txtID.Text = c.DisplayID
            ' With automatic IDs, the ID can be seen but not typed.
            txtID.ReadOnly = Program.AppSettings.IAAutoID
            txtFirstName.Text = c.FirstName
            txtLastName.Text = c.LastName
            ' A new child has no sex until one is chosen.
            Dim stored As Boolean = c.State <> BaseBusinessObject.DataState.Created
            rbMale.Checked = stored AndAlso c.Sex = Gender.Male
            rbFemale.Checked = stored AndAlso c.Sex = Gender.Female
            dtpDateOfBirth.Value = c.DateOfBirth
            ' The SALB lists follow the country and the first level, which come before them.
            For Each field As KeyValuePair(Of String, Control) In _addressFields
                SetFieldText(field.Value, CStr(CallByName(c.Address, field.Key, CallType.Get)))
                ' RefillSALB runs here while events are suspended, so SetItems only refills the
                ' lists and writes nothing into the address.
                If field.Key = "Country" OrElse field.Key = "SALBLevel1" Then RefillSALB()
            Next
            _suspendEvents = False
            ' Called after the suspension ends, because ShowVisits reads _currentChild, not the
            ' controls.
            ShowVisits()
        End Sub

        Private Sub ChildFieldChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' Without this check, filling the controls in ShowChild would write each value back
            ' into the child as it is set.
            If _suspendEvents Then Exit Sub
            _currentChild.DisplayID = Utils.TextToNullableString(txtID.Text.Trim())
            _currentChild.FirstName = Utils.TextToNullableString(txtFirstName.Text.Trim())
            _currentChild.LastName = Utils.TextToNullableString(txtLastName.Text.Trim())
            ' Sex is written only from a checked button, so while neither is checked the child
            ' keeps the Sex it had.
            If rbMale.Checked Then _currentChild.Sex = Gender.Male
            If rbFemale.Checked Then _currentChild.Sex = Gender.Female
            _currentChild.DateOfBirth = dtpDateOfBirth.Value
        End Sub

        Private Sub AddressFieldChanged(ByVal sender As Object, ByVal e As EventArgs)
            If _suspendEvents Then Exit Sub
            ' The sender is found by reference among the dictionary's controls, so every control
            ' that raises this event must be in _addressFields.
            Dim name As String = _addressFields.First(Function(f) f.Value Is sender).Key
            WriteAddressField(name)
            ' Changing Country or the first level changes which SALB entries exist, so the lower
            ' lists are rebuilt.
            If name = "Country" OrElse name = "SALBLevel1" Then RefillSALB()
        End Sub

        ''' <summary>
        ''' The field's text into the Address property it shows.
        ''' </summary>
        Private Sub WriteAddressField(ByVal name As String)
            ' The trimmed text goes through Utils.TextToNullableString and is set with
            ' CallType.Let on the property of that name. For example, "ZIP" sets Address.ZIP.
            CallByName(_currentChild.Address, name, CallType.Let, Utils.TextToNullableString(_addressFields(name).Text.Trim()))
        End Sub

        ''' <summary>
        ''' A drop-down selects the entry of the text (the empty one when it has none).
        ''' </summary>
        Private Shared Sub SetFieldText(ByVal field As Control, ByVal text As String)
            Dim combo As ComboBox = TryCast(field, ComboBox)
            If combo Is Nothing Then
                field.Text = text
            Else
                ' IndexOf gives -1 for text that is not an entry, and Max turns that into 0, the
                ' empty entry. Example: a stored country name missing from the list selects index
                ' 0, so the field shows empty.
                combo.SelectedIndex = Math.Max(0, combo.Items.IndexOf(If(text, String.Empty)))
            End If
        End Sub

        ''' <summary>
        ''' With SALB: level 1 lists the chosen country's boundaries, level 2 those of the chosen level 1.
        ''' </summary>
        Private Sub RefillSALB()
            ' Only with SALB does the form have a SALBLevel1 field, so without it there is nothing
            ' to refill.
            If Not _addressFields.ContainsKey("SALBLevel1") Then Exit Sub
            ' Matched by the shown name, because the drop-down holds names only.
            Dim country As Reference.Country = _countries.Find(Function(c) c.Name = _addressFields("Country").Text)
            Dim level1 As New List(Of Reference.SALB.Level1)
            If country IsNot Nothing Then level1.AddRange(Reference.SALB.Level1.GetBoundaries(country.CountryID, True).Cast(Of Reference.SALB.Level1)())
            ' Level 1 is refilled before its chosen entry is read. A level 1 name left from
            ' another country is dropped first, so chosen is Nothing and level 2 is emptied.
            SetItems("SALBLevel1", level1.Select(Function(l) l.Name))
            Dim chosen As Reference.SALB.Level1 = level1.Find(Function(l) l.Name = _addressFields("SALBLevel1").Text)
            Dim level2 As IEnumerable(Of Reference.SALB.Level2) = New Reference.SALB.Level2() {}
            ' chosen can only be found when level1 was filled, which needs a country, so country
            ' is not Nothing here.
            If chosen IsNot Nothing Then level2 = Reference.SALB.Level2.GetBoundaries(country.CountryID, chosen.Level1ID, True).Cast(Of Reference.SALB.Level2)()
            SetItems("SALBLevel2", level2.Select(Function(l) l.Name))
        End Sub

        ''' <summary>
        ''' New entries for a drop-down; the chosen one stays chosen if it is among them, else the field is emptied.
        ''' </summary>
        Private Sub SetItems(ByVal name As String, ByVal items As IEnumerable(Of String))
            Dim combo As ComboBox = CType(_addressFields(name), ComboBox)
            Dim text As String = combo.Text
            ' The flag is saved and restored rather than cleared, because ShowChild calls this
            ' while already suspended.
            Dim suspended As Boolean = _suspendEvents
            _suspendEvents = True
            combo.Items.Clear()
            combo.Items.Add(String.Empty)
            combo.Items.AddRange(items.ToArray())
            SetFieldText(combo, text)
            _suspendEvents = suspended
            ' After a user change, a level whose entry was dropped writes its now empty text into
            ' the address. During ShowChild, nothing is written.
            If Not suspended Then WriteAddressField(name)
        End Sub

        Private Sub lstChildren_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' Choosing the child already shown does nothing, so no save question is asked.
            If _suspendEvents OrElse lstChildren.SelectedItem Is _currentChild Then Exit Sub
            Dim selected As Child = CType(lstChildren.SelectedItem, Child)
            If AskForSave() Then
                LoadChildList(selected)
            Else
                ' The save failed, so the list box goes back to the child still being edited
                ' without raising this handler again.
                _suspendEvents = True
                lstChildren.SelectedItem = _currentChild
                _suspendEvents = False
            End If
        End Sub

        ''' <summary>
        ''' Offers to save the changed child; False when the save failed, so the caller stops. The callers
        ''' read the children again, which drops the changes not saved.
        ''' </summary>
        Private Function AskForSave() As Boolean
            ' With no child, or a child that is unchanged, there is nothing to save and the caller
            ' may go on.
            If _currentChild Is Nothing OrElse _currentChild.State = BaseBusinessObject.DataState.Unchanged Then Return True
            If Utils.ShowQuestionBox(Resources.Texts.IAMain_SaveChild) = DialogResult.No Then Return True
            Return SaveChild()
        End Function

        Private Function SaveChild() As Boolean
            ' Checked before saving because a new child has neither button checked until the user
            ' picks one (see ShowChild).
            If Not rbMale.Checked AndAlso Not rbFemale.Checked Then
                Utils.ShowErrorBox(Resources.Texts.IAMain_MsgInvalidSex)
                Return False
            End If
            Try
                ' A failed save is shown as a message and reported as False, so the callers keep
                ' the current child and its edits.
                _currentChild.ApplyDataChanges()
            Catch ex As Exception
                Utils.ShowErrorBox(Resources.Texts._Msg_SaveError)
                Return False
            End Try
            Return True
        End Function

        Private Sub NewChild(ByVal sender As Object, ByVal e As EventArgs)
            If Not AskForSave() Then Exit Sub
            ' The list is read again before the new child is shown, so nothing in the list box is
            ' selected and the new child is not among _children.
            LoadChildList(Nothing)
            Dim c As New Child()
            If Program.AppSettings.IAAutoID Then c.DisplayID = Child.GetNewDisplayID()
            ShowChild(c)
        End Sub

        Private Sub DeleteChild(ByVal sender As Object, ByVal e As EventArgs)
            Dim selected As Child = CType(lstChildren.SelectedItem, Child)
            ' Only a Yes answer deletes; any other answer leaves the child.
            If selected Is Nothing OrElse Utils.ShowQuestionBox(Resources.Texts.IAMain_DeleteChildren) <> DialogResult.Yes Then Exit Sub
            _children.RemoveWithDelete(selected)
            Try
                ' The removal is stored through the list. If that fails, an error is shown, and
                ' the list is read again either way.
                _children.ApplyDataChanges()
            Catch ex As Exception
                Utils.ShowErrorBox(Resources.Texts._Msg_SaveError)
            End Try
            LoadChildList(Nothing)
        End Sub

        Private Sub SaveClick(ByVal sender As Object, ByVal e As EventArgs)
            ' Reads the list again and selects the saved child by its ChildID.
            If _currentChild IsNot Nothing AndAlso SaveChild() Then LoadChildList(_currentChild)
        End Sub

        ''' <summary>
        ''' A new child is closed; a stored one is read again.
        ''' </summary>
        Private Sub CancelChanges(ByVal sender As Object, ByVal e As EventArgs)
            If _currentChild Is Nothing OrElse Utils.ShowQuestionBox(Resources.Texts.IAMain_CancelChanges) <> DialogResult.Yes Then Exit Sub
            ' A new child has no stored values to return to, so the panel is emptied. A stored
            ' child discards its changes and is shown again without reading the list.
            If _currentChild.State = BaseBusinessObject.DataState.Created Then
                ShowChild(Nothing)
            Else
                _currentChild.DiscardDataChanges()
                ShowChild(_currentChild)
            End If
        End Sub

#End Region

#Region "Visits"

        Private Sub ShowVisits()
            lvVisits.Items.Clear()
            If _currentChild IsNot Nothing Then
                For Each v As Visit In _currentChild.Visits
                    ' Weight and Height are shown with their default ToString formatting, and the
                    ' Visit object is kept in Tag for the open and delete commands.
                    Dim item As New ListViewItem(New String() {v.Date.ToShortDateString(), v.Weight.ToString(), v.Height.ToString()})
                    item.Tag = v
                    lvVisits.Items.Add(item)
                Next
            End If
            ' The format string receives the number of rows, which is 0 when no child is shown.
            lblNbVisits.Text = String.Format(Resources.Texts.IAMain_LabelNbVisits, lvVisits.Items.Count)
        End Sub

        ''' <summary>
        ''' The visits are stored with the child, so the child counts as changed.
        ''' </summary>
        Private Sub VisitsChanged()
            _currentChild.SetModified()
            ShowVisits()
        End Sub

        Private Sub NewVisit(ByVal sender As Object, ByVal e As EventArgs)
            ' Passing Nothing for the visit asks for a new one. It is added to the child only when
            ' the dialog returns OK.
            Using dialog As New IAVisitDialog(_currentChild, Nothing)
                If dialog.ShowDialog(Me) = DialogResult.OK Then
                    _currentChild.AddVisit(dialog.CurrentVisit)
                    VisitsChanged()
                End If
            End Using
        End Sub

        ''' <summary>
        ''' The dialog's chart button writes the fields into the visit, so a stored visit is read back when the
        ''' dialog is cancelled.
        ''' </summary>
        Private Sub OpenVisit(ByVal sender As Object, ByVal e As EventArgs)
            If lvVisits.SelectedItems.Count = 0 Then Exit Sub
            Dim v As Visit = CType(lvVisits.SelectedItems(0).Tag, Visit)
            ' A visit not stored yet has nothing to read back: what the dialog may write is kept here.
            Dim kept As Object() = {v.Date, v.Weight, v.Height, v.IsRecumbent, v.HasOedema, v.Notes}
            ' The variable values are kept by position and put back by the same index in the loop
            ' below.
            Dim keptData As Object() = v.AdditionalData.Variables.Select(Function(x) x.Value).ToArray()
            Using dialog As New IAVisitDialog(_currentChild, v)
                If dialog.ShowDialog(Me) = DialogResult.OK Then
                    VisitsChanged()
                ElseIf v.State <> BaseBusinessObject.DataState.Created Then
                    v.DiscardDataChanges()
                    ShowVisits()
                Else
                    ' The values go back in the order they were kept, undoing whatever the dialog
                    ' wrote.
                    v.Date = kept(0) : v.Weight = kept(1) : v.Height = kept(2)
                    v.IsRecumbent = kept(3) : v.HasOedema = kept(4) : v.Notes = kept(5)
                    For i As Integer = 0 To keptData.Length - 1
                        v.AdditionalData.Variables(i).Value = keptData(i)
                    Next
                End If
            End Using
        End Sub

        Private Sub DeleteVisits(ByVal sender As Object, ByVal e As EventArgs)
            If lvVisits.SelectedItems.Count = 0 OrElse Utils.ShowQuestionBox(Resources.Texts.IAMain_DeleteVisits) <> DialogResult.Yes Then Exit Sub
            ' Each selected row's visit is removed from the child's list. The rows themselves are
            ' redrawn by VisitsChanged.
            For Each item As ListViewItem In lvVisits.SelectedItems
                _currentChild.Visits.RemoveWithDelete(CType(item.Tag, Visit))
            Next
            VisitsChanged()
        End Sub

#End Region

        ''' <summary>
        ''' Edits the additional variables of the visits; the next new visit offers them.
        ''' </summary>
        Private Sub EditAdditionalData(ByVal sender As Object, ByVal e As EventArgs)
            ' The dialog edits a copy of the template, so a cancel leaves the settings as they
            ' were.
            Using dialog As New AdditionalDataDialog(Program.AppSettings.IAAdditionalDataTemplate)
                If dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                ' The edited list replaces the template in the settings and for Visit, and then
                ' the settings file is written.
                Program.AppSettings.IAAdditionalDataTemplate = dialog.EditedData
                Visit.AdditionalDataTemplate = dialog.EditedData
                Program.AppSettings.Save()
            End Using
        End Sub

    End Class
End Namespace
