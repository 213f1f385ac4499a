' Shows the application settings in controls, lets the user clear or import the stored reference
' data, and writes the chosen settings back on Save. The constructor reads Program.AppSettings
' into the language list, check boxes and radio buttons, unpacks the AddressLists bit mask, and
' binds the reference lists. Choosing a country reloads the first SALB level, which in turn
' reloads the second, through RefreshSALBLevel1And2 and RefreshSALBLevel2. The clear and load
' buttons change the stored data as soon as they run, and Cancel only closes the dialog. Save
' rebuilds the bit mask and warns when a change needs a restart.
Imports System.Globalization
Imports RaltaDex.BLL
Imports RaltaDex.BLL.Reference
Imports RaltaDex.PC.Controls

Namespace Forms
    Public Class SettingsDialog
        Inherits FormX

        ''' <summary>
        ''' Country list bound to cmbCountries and passed to the SALB import; it is re-read and
        ''' rebound together after every clear or load, so the combo and the import always use the
        ''' same list.
        ''' </summary>
        Private _countries As List(Of Country)

#Region " Ctor "

        Public Sub New()

            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

            Dim lst As New List(Of CultureInfo)
            ' These four cultures are the only languages offered.
            lst.Add(New CultureInfo("en"))
            lst.Add(New CultureInfo("fr"))
            lst.Add(New CultureInfo("es"))
            lst.Add(New CultureInfo("ru"))

            cmbLanguage.DataSource = lst
            ' Name (for example "fr") is the value matched against AppSettings.Language, and
            ' NativeName shows each language in its own tongue.
            cmbLanguage.ValueMember = "Name"
            cmbLanguage.DisplayMember = "NativeName"
            Try
                ' The Catch and the index check below both fall back to the first language: one
                ' covers an exception, the other a stored language that leaves nothing selected.
                cmbLanguage.SelectedValue = Program.AppSettings.Language
            Catch
                cmbLanguage.SelectedIndex = 0
            End Try
            If cmbLanguage.SelectedIndex < 0 Then cmbLanguage.SelectedIndex = 0

            cbUseEnter.Checked = Program.AppSettings.UseEnterForNextControl
            cbDisableUpDownDefault.Checked = Program.AppSettings.DisableDefaultUpDownBehaviour
            cbEnableRefDataCaching.Checked = Program.AppSettings.EnableRefDataCaching

            ' Maps the stored number onto one radio button; a value matching no case sets none of
            ' them here.
            Select Case CType(Program.AppSettings.AddressRefData, Config.AddressReference)
                Case Config.AddressReference.DoNotUse
                    rbRefDoNotUse.Checked = True
                Case Config.AddressReference.UseSALB
                    rbRefUseSALB.Checked = True
                Case Config.AddressReference.UseLists
                    rbRefUseLists.Checked = True
            End Select

            ' AddressLists is a bit mask: 1 country, 2 state, 4 province, 8 district. A stored 5
            ' checks the country and province boxes only.
            cbRefCountryList.Checked = (Program.AppSettings.AddressLists And 1) = 1
            cbRefStateList.Checked = (Program.AppSettings.AddressLists And 2) = 2
            cbRefProvinceList.Checked = (Program.AppSettings.AddressLists And 4) = 4
            cbRefDistrictList.Checked = (Program.AppSettings.AddressLists And 8) = 8
            ' The list boxes can only be edited in "use lists" mode, the same rule the
            ' CheckedChanged handler applies.
            cbRefDistrictList.Enabled = rbRefUseLists.Checked
            cbRefProvinceList.Enabled = rbRefUseLists.Checked
            cbRefStateList.Enabled = rbRefUseLists.Checked
            cbRefCountryList.Enabled = rbRefUseLists.Checked

            _countries = Country.GetCountries(False)
            cmbCountries.DataSource = _countries
            ' Explicit refresh so the SALB combos match the country selected after binding.
            RefreshSALBLevel1And2()

            ' States, provinces and districts are independent lists with no cascade between them.
            cmbStates.DataSource = GeographicalData.GetAll(GeographicalData.DataType.State, False)
            cmbProvinces.DataSource = GeographicalData.GetAll(GeographicalData.DataType.Province, False)
            cmbDistricts.DataSource = GeographicalData.GetAll(GeographicalData.DataType.District, False)

        End Sub

#End Region

#Region " Event handlers "

        ''' <summary>
        ''' Shared by the mode radio buttons and the list check boxes. Every enabled state is
        ''' recomputed from the current checks, so the order in which events fire does not matter.
        ''' </summary>
        Private Sub rbRefData_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbRefUseLists.CheckedChanged, rbRefUseSALB.CheckedChanged, rbRefDoNotUse.CheckedChanged, cbRefStateList.CheckedChanged, cbRefProvinceList.CheckedChanged, cbRefDistrictList.CheckedChanged, cbRefCountryList.CheckedChanged
            cbRefDistrictList.Enabled = rbRefUseLists.Checked
            cbRefProvinceList.Enabled = rbRefUseLists.Checked
            cbRefStateList.Enabled = rbRefUseLists.Checked
            cbRefCountryList.Enabled = rbRefUseLists.Checked

            ' The country label also stays active in SALB mode, because the SALB import uses the
            ' country list.
            lblCountryList.Enabled = rbRefUseSALB.Checked OrElse (rbRefUseLists.Checked AndAlso cbRefCountryList.Checked)

            lblSALBL2.Enabled = rbRefUseSALB.Checked
            lblSALBL1.Enabled = rbRefUseSALB.Checked
            lblSALB.Enabled = rbRefUseSALB.Checked

            lblStateList.Enabled = rbRefUseLists.Checked AndAlso cbRefStateList.Checked
            lblProvinceList.Enabled = rbRefUseLists.Checked AndAlso cbRefProvinceList.Checked
            lblDistrictList.Enabled = rbRefUseLists.Checked AndAlso cbRefDistrictList.Checked
        End Sub

        Private Sub cmbCountries_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbCountries.SelectedIndexChanged
            ' The selected country decides which first-level boundaries are shown.
            RefreshSALBLevel1And2()
        End Sub

        Private Sub cmbSALBLevel1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSALBLevel1.SelectedIndexChanged
            ' The second level depends on the selected first-level boundary.
            RefreshSALBLevel2()
        End Sub

        Private Sub btnCountriesClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCountriesClear.Click
            ' Clears only after confirmation. The SALB combos are refreshed because they depend on
            ' the selected country.
            If (Utils.ShowQuestionBox(Resources.Texts._Msg_DeleteDataWarning) = DialogResult.Yes) Then

                Country.ClearCountries()
                _countries = Country.GetCountries(False)
                cmbCountries.DataSource = _countries
                RefreshSALBLevel1And2()

            End If
        End Sub

        Private Sub btnCountriesLoad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCountriesLoad.Click
            If (ofdOpenFile.ShowDialog = DialogResult.OK) Then
                Try
                    ' The re-read and rebind lines are inside the Try and run only after a
                    ' successful import, so a failure leaves the combos bound to their previous
                    ' lists.
                    Country.LoadCountriesFromFile(ofdOpenFile.FileName)
                    _countries = Country.GetCountries(False)
                    cmbCountries.DataSource = _countries
                    RefreshSALBLevel1And2()
                Catch ex As Exception
                    Utils.ShowErrorBox(Resources.Texts.Settings_MsgErrorLoadListData)
                    ' The user sees a generic message while the log keeps the exception message
                    ' and stack trace.
                    Tools.XMLLog.Log(DateTime.Now, Tools.XMLLog.LogLevel.Error, String.Format("{0}" & ControlChars.NewLine & ControlChars.NewLine & "Stack trace: {1}", ex.Message, ex.StackTrace))
                End Try
            End If
        End Sub

        Private Sub btnSALBClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSALBClear.Click
            If (Utils.ShowQuestionBox(Resources.Texts._Msg_DeleteDataWarning) = DialogResult.Yes) Then
                ' Removes the boundary data only; the country list is kept.
                SALB.ClearAll()
                RefreshSALBLevel1And2()
            End If
        End Sub

        Private Sub btnSALBLoad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSALBLoad.Click
            If (ofdOpenFile.ShowDialog = DialogResult.OK) Then
                Try
                    ' The import is given the countries currently loaded in this dialog.
                    SALB.LoadSALBFromFile(ofdOpenFile.FileName, _countries)
                    RefreshSALBLevel1And2()
                Catch ex As Exception
                    Utils.ShowErrorBox(Resources.Texts.Settings_MsgErrorLoadSALBData)
                    Tools.XMLLog.Log(DateTime.Now, Tools.XMLLog.LogLevel.Error, String.Format("{0}" & ControlChars.NewLine & ControlChars.NewLine & "Stack trace: {1}", ex.Message, ex.StackTrace))
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Follows the same confirm, clear and rebind pattern as countries, without any dependent
        ''' combos.
        ''' </summary>
        Private Sub btnStatesClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStatesClear.Click
            If (Utils.ShowQuestionBox(Resources.Texts._Msg_DeleteDataWarning) = DialogResult.Yes) Then
                GeographicalData.ClearAll(GeographicalData.DataType.State)
                cmbStates.DataSource = GeographicalData.GetAll(GeographicalData.DataType.State, False)
            End If
        End Sub

        Private Sub btnStatesLoad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStatesLoad.Click
            If (ofdOpenFile.ShowDialog = DialogResult.OK) Then
                Try
                    ' On failure the combo keeps its old binding, as with the country import.
                    GeographicalData.LoadFromFile(GeographicalData.DataType.State, ofdOpenFile.FileName)
                    cmbStates.DataSource = GeographicalData.GetAll(GeographicalData.DataType.State, False)
                Catch ex As Exception
                    Utils.ShowErrorBox(Resources.Texts.Settings_MsgErrorLoadListData)
                    Tools.XMLLog.Log(DateTime.Now, Tools.XMLLog.LogLevel.Error, String.Format("{0}" & ControlChars.NewLine & ControlChars.NewLine & "Stack trace: {1}", ex.Message, ex.StackTrace))
                End Try
            End If
        End Sub

        Private Sub btnProvincesClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProvincesClear.Click
            If (Utils.ShowQuestionBox(Resources.Texts._Msg_DeleteDataWarning) = DialogResult.Yes) Then
                GeographicalData.ClearAll(GeographicalData.DataType.Province)
                cmbProvinces.DataSource = GeographicalData.GetAll(GeographicalData.DataType.Province, False)
            End If
        End Sub

        Private Sub btnProvincesLoad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProvincesLoad.Click
            If (ofdOpenFile.ShowDialog = DialogResult.OK) Then
                Try
                    GeographicalData.LoadFromFile(GeographicalData.DataType.Province, ofdOpenFile.FileName)
                    cmbProvinces.DataSource = GeographicalData.GetAll(GeographicalData.DataType.Province, False)
                Catch ex As Exception
                    Utils.ShowErrorBox(Resources.Texts.Settings_MsgErrorLoadListData)
                    Tools.XMLLog.Log(DateTime.Now, Tools.XMLLog.LogLevel.Error, String.Format("{0}" & ControlChars.NewLine & ControlChars.NewLine & "Stack trace: {1}", ex.Message, ex.StackTrace))
                End Try
            End If
        End Sub

        Private Sub btnDistrictsClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDistrictsClear.Click
            If (Utils.ShowQuestionBox(Resources.Texts._Msg_DeleteDataWarning) = DialogResult.Yes) Then
                GeographicalData.ClearAll(GeographicalData.DataType.District)
                cmbDistricts.DataSource = GeographicalData.GetAll(GeographicalData.DataType.District, False)
            End If
        End Sub

        Private Sub btnDistrictsLoad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDistrictsLoad.Click
            If (ofdOpenFile.ShowDialog = DialogResult.OK) Then
                Try
                    GeographicalData.LoadFromFile(GeographicalData.DataType.District, ofdOpenFile.FileName)
                    cmbDistricts.DataSource = GeographicalData.GetAll(GeographicalData.DataType.District, False)
                Catch ex As Exception
                    Utils.ShowErrorBox(Resources.Texts.Settings_MsgErrorLoadListData)
                    Tools.XMLLog.Log(DateTime.Now, Tools.XMLLog.LogLevel.Error, String.Format("{0}" & ControlChars.NewLine & ControlChars.NewLine & "Stack trace: {1}", ex.Message, ex.StackTrace))
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Copies every control back into AppSettings. It flags a restart only when the language or
        ''' the caching setting actually changed.
        ''' </summary>
        Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click

            Dim restartNeeded As Boolean = False

            ' The stored name is compared with the selected culture's Name. A result other than
            ' zero counts as a change.
            If (Program.AppSettings.Language.CompareTo(CType(cmbLanguage.SelectedItem, CultureInfo).Name) <> 0) Then
                Program.AppSettings.Language = CType(cmbLanguage.SelectedItem, CultureInfo).Name
                restartNeeded = True
            End If

            ' These two settings apply without a restart, so they are assigned without checking
            ' for a change.
            Program.AppSettings.UseEnterForNextControl = cbUseEnter.Checked
            Program.AppSettings.DisableDefaultUpDownBehaviour = cbDisableUpDownDefault.Checked

            If Program.AppSettings.EnableRefDataCaching <> cbEnableRefDataCaching.Checked Then
                Program.AppSettings.EnableRefDataCaching = cbEnableRefDataCaching.Checked
                restartNeeded = True
            End If

            ' The radio buttons are tested in order. If none is checked, the Else branch stores
            ' UseLists.
            If rbRefDoNotUse.Checked Then
                Program.AppSettings.AddressRefData = Config.AddressReference.DoNotUse
            ElseIf rbRefUseSALB.Checked Then
                Program.AppSettings.AddressRefData = Config.AddressReference.UseSALB
            Else
                Program.AppSettings.AddressRefData = Config.AddressReference.UseLists
            End If

            ' The mask is rebuilt from scratch instead of being edited. For example, with state
            ' and district checked it becomes 0, then 0 Or 2 = 2, then 2 Or 8 = 10. Bits are
            ' stored even when the list boxes are disabled, so the choices survive a change of
            ' mode.
            Program.AppSettings.AddressLists = If(cbRefCountryList.Checked, 1, 0)

            If cbRefStateList.Checked Then
                Program.AppSettings.AddressLists = Program.AppSettings.AddressLists Or 2
            End If
            If cbRefProvinceList.Checked Then
                Program.AppSettings.AddressLists = Program.AppSettings.AddressLists Or 4
            End If
            If cbRefDistrictList.Checked Then
                Program.AppSettings.AddressLists = Program.AppSettings.AddressLists Or 8
            End If

            ' Settings are persisted before the restart warning is shown.
            Program.AppSettings.Save()

            If restartNeeded Then
                Utils.ShowWarningBox(Resources.Texts.Settings_MsgAppRestartNeeded)
            End If

            ' Setting DialogResult lets the caller of ShowDialog tell Save apart from Cancel.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            ' Only closes the dialog. Reference data already cleared or loaded stays changed.
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End Sub

        ''' <summary>
        ''' Binds the first SALB level to the boundaries of the selected country, whose
        ''' SelectedValue is cast to an Int32 id. With no country selected, the combo is emptied and
        ''' disabled. It always ends by refreshing level 2, because that list depends on the level 1
        ''' selection.
        ''' </summary>
        Private Sub RefreshSALBLevel1And2()
            If cmbCountries.SelectedValue IsNot Nothing Then
                ' DisplayMember is set again after each new DataSource so the boundary names are
                ' shown.
                cmbSALBLevel1.DataSource = SALB.Level1.GetBoundaries(CType(cmbCountries.SelectedValue, Int32), False)
                cmbSALBLevel1.DisplayMember = "Name"
                cmbSALBLevel1.Enabled = True
            Else
                cmbSALBLevel1.DataSource = Nothing
                cmbSALBLevel1.Enabled = False
            End If

            RefreshSALBLevel2()
        End Sub

        ''' <summary>
        ''' Loads second-level boundaries using both the country id and the selected first-level
        ''' value, converted to a string. With no first-level selection, the combo is emptied and
        ''' disabled.
        ''' </summary>
        Private Sub RefreshSALBLevel2()
            If cmbSALBLevel1.SelectedValue IsNot Nothing Then
                cmbSALBLevel2.DataSource = SALB.Level2.GetBoundaries(CType(cmbCountries.SelectedValue, Int32), CStr(cmbSALBLevel1.SelectedValue), False)
                cmbSALBLevel2.DisplayMember = "Name"
                cmbSALBLevel2.Enabled = True
            Else
                cmbSALBLevel2.DataSource = Nothing
                cmbSALBLevel2.Enabled = False
            End If
        End Sub

#End Region

    End Class
End Namespace
