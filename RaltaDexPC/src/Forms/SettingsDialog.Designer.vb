Namespace Forms
    Partial Class SettingsDialog

        '''<summary>Clean up any resources being used.</summary>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        '''<summary>Required designer variable.</summary>
        Private components As System.ComponentModel.IContainer

        '''<summary>Required method for Designer support - do not modify
        '''the contents of this method with the code editor.</summary>
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsDialog))
            Me.btnCancel = New System.Windows.Forms.Button
            Me.btnSave = New System.Windows.Forms.Button
            Me.ofdOpenFile = New System.Windows.Forms.OpenFileDialog
            Me.tabC = New System.Windows.Forms.TabControl
            Me.tabpApp = New System.Windows.Forms.TabPage
            Me.cbDisableUpDownDefault = New System.Windows.Forms.CheckBox
            Me.cbEnableRefDataCaching = New System.Windows.Forms.CheckBox
            Me.cbUseEnter = New System.Windows.Forms.CheckBox
            Me.label10 = New System.Windows.Forms.Label
            Me.cmbLanguage = New System.Windows.Forms.ComboBox
            Me.label9 = New System.Windows.Forms.Label
            Me.label6 = New System.Windows.Forms.Label
            Me.tabpAddressRefData = New System.Windows.Forms.TabPage
            Me.btnSALBLoad = New System.Windows.Forms.Button
            Me.btnDistrictsLoad = New System.Windows.Forms.Button
            Me.btnProvincesLoad = New System.Windows.Forms.Button
            Me.btnStatesLoad = New System.Windows.Forms.Button
            Me.btnCountriesLoad = New System.Windows.Forms.Button
            Me.btnSALBClear = New System.Windows.Forms.Button
            Me.btnDistrictsClear = New System.Windows.Forms.Button
            Me.btnProvincesClear = New System.Windows.Forms.Button
            Me.btnStatesClear = New System.Windows.Forms.Button
            Me.btnCountriesClear = New System.Windows.Forms.Button
            Me.cmbSALBLevel2 = New System.Windows.Forms.ComboBox
            Me.cmbSALBLevel1 = New System.Windows.Forms.ComboBox
            Me.lblSALBL2 = New System.Windows.Forms.Label
            Me.lblSALBL1 = New System.Windows.Forms.Label
            Me.lblSALB = New System.Windows.Forms.Label
            Me.cmbDistricts = New System.Windows.Forms.ComboBox
            Me.lblDistrictList = New System.Windows.Forms.Label
            Me.cmbProvinces = New System.Windows.Forms.ComboBox
            Me.lblProvinceList = New System.Windows.Forms.Label
            Me.cmbStates = New System.Windows.Forms.ComboBox
            Me.lblStateList = New System.Windows.Forms.Label
            Me.cmbCountries = New System.Windows.Forms.ComboBox
            Me.lblCountryList = New System.Windows.Forms.Label
            Me.gbRef = New System.Windows.Forms.GroupBox
            Me.cbRefDistrictList = New System.Windows.Forms.CheckBox
            Me.cbRefProvinceList = New System.Windows.Forms.CheckBox
            Me.cbRefStateList = New System.Windows.Forms.CheckBox
            Me.cbRefCountryList = New System.Windows.Forms.CheckBox
            Me.rbRefUseLists = New System.Windows.Forms.RadioButton
            Me.rbRefUseSALB = New System.Windows.Forms.RadioButton
            Me.rbRefDoNotUse = New System.Windows.Forms.RadioButton
            Me.toolTip = New System.Windows.Forms.ToolTip(Me.components)
            Me.tabC.SuspendLayout()
            Me.tabpApp.SuspendLayout()
            Me.tabpAddressRefData.SuspendLayout()
            Me.gbRef.SuspendLayout()
            Me.SuspendLayout()
            '
            'btnCancel
            '
            Me.btnCancel.AccessibleDescription = Nothing
            Me.btnCancel.AccessibleName = Nothing
            resources.ApplyResources(Me.btnCancel, "btnCancel")
            Me.btnCancel.BackgroundImage = Nothing
            Me.btnCancel.Font = Nothing
            Me.btnCancel.Name = "btnCancel"
            Me.toolTip.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
            Me.btnCancel.UseVisualStyleBackColor = True
            '
            'btnSave
            '
            Me.btnSave.AccessibleDescription = Nothing
            Me.btnSave.AccessibleName = Nothing
            resources.ApplyResources(Me.btnSave, "btnSave")
            Me.btnSave.BackgroundImage = Nothing
            Me.btnSave.Font = Nothing
            Me.btnSave.Name = "btnSave"
            Me.toolTip.SetToolTip(Me.btnSave, resources.GetString("btnSave.ToolTip"))
            Me.btnSave.UseVisualStyleBackColor = True
            '
            'ofdOpenFile
            '
            resources.ApplyResources(Me.ofdOpenFile, "ofdOpenFile")
            '
            'tabC
            '
            Me.tabC.AccessibleDescription = Nothing
            Me.tabC.AccessibleName = Nothing
            resources.ApplyResources(Me.tabC, "tabC")
            Me.tabC.BackgroundImage = Nothing
            Me.tabC.Controls.Add(Me.tabpApp)
            Me.tabC.Controls.Add(Me.tabpAddressRefData)
            Me.tabC.Font = Nothing
            Me.tabC.Name = "tabC"
            Me.tabC.SelectedIndex = 0
            Me.toolTip.SetToolTip(Me.tabC, resources.GetString("tabC.ToolTip"))
            '
            'tabpApp
            '
            Me.tabpApp.AccessibleDescription = Nothing
            Me.tabpApp.AccessibleName = Nothing
            resources.ApplyResources(Me.tabpApp, "tabpApp")
            Me.tabpApp.BackgroundImage = Nothing
            Me.tabpApp.Controls.Add(Me.cbDisableUpDownDefault)
            Me.tabpApp.Controls.Add(Me.cbEnableRefDataCaching)
            Me.tabpApp.Controls.Add(Me.cbUseEnter)
            Me.tabpApp.Controls.Add(Me.label10)
            Me.tabpApp.Controls.Add(Me.cmbLanguage)
            Me.tabpApp.Controls.Add(Me.label9)
            Me.tabpApp.Controls.Add(Me.label6)
            Me.tabpApp.Font = Nothing
            Me.tabpApp.Name = "tabpApp"
            Me.toolTip.SetToolTip(Me.tabpApp, resources.GetString("tabpApp.ToolTip"))
            Me.tabpApp.UseVisualStyleBackColor = True
            '
            'cbDisableUpDownDefault
            '
            Me.cbDisableUpDownDefault.AccessibleDescription = Nothing
            Me.cbDisableUpDownDefault.AccessibleName = Nothing
            resources.ApplyResources(Me.cbDisableUpDownDefault, "cbDisableUpDownDefault")
            Me.cbDisableUpDownDefault.BackgroundImage = Nothing
            Me.cbDisableUpDownDefault.Font = Nothing
            Me.cbDisableUpDownDefault.Name = "cbDisableUpDownDefault"
            Me.toolTip.SetToolTip(Me.cbDisableUpDownDefault, resources.GetString("cbDisableUpDownDefault.ToolTip"))
            Me.cbDisableUpDownDefault.UseVisualStyleBackColor = True
            '
            'cbEnableRefDataCaching
            '
            Me.cbEnableRefDataCaching.AccessibleDescription = Nothing
            Me.cbEnableRefDataCaching.AccessibleName = Nothing
            resources.ApplyResources(Me.cbEnableRefDataCaching, "cbEnableRefDataCaching")
            Me.cbEnableRefDataCaching.BackgroundImage = Nothing
            Me.cbEnableRefDataCaching.Font = Nothing
            Me.cbEnableRefDataCaching.Name = "cbEnableRefDataCaching"
            Me.toolTip.SetToolTip(Me.cbEnableRefDataCaching, resources.GetString("cbEnableRefDataCaching.ToolTip"))
            Me.cbEnableRefDataCaching.UseVisualStyleBackColor = True
            '
            'cbUseEnter
            '
            Me.cbUseEnter.AccessibleDescription = Nothing
            Me.cbUseEnter.AccessibleName = Nothing
            resources.ApplyResources(Me.cbUseEnter, "cbUseEnter")
            Me.cbUseEnter.BackgroundImage = Nothing
            Me.cbUseEnter.Font = Nothing
            Me.cbUseEnter.Name = "cbUseEnter"
            Me.toolTip.SetToolTip(Me.cbUseEnter, resources.GetString("cbUseEnter.ToolTip"))
            Me.cbUseEnter.UseVisualStyleBackColor = True
            '
            'label10
            '
            Me.label10.AccessibleDescription = Nothing
            Me.label10.AccessibleName = Nothing
            resources.ApplyResources(Me.label10, "label10")
            Me.label10.Font = Nothing
            Me.label10.Name = "label10"
            Me.toolTip.SetToolTip(Me.label10, resources.GetString("label10.ToolTip"))
            '
            'cmbLanguage
            '
            Me.cmbLanguage.AccessibleDescription = Nothing
            Me.cmbLanguage.AccessibleName = Nothing
            resources.ApplyResources(Me.cmbLanguage, "cmbLanguage")
            Me.cmbLanguage.BackgroundImage = Nothing
            Me.cmbLanguage.DisplayMember = "Name"
            Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cmbLanguage.Font = Nothing
            Me.cmbLanguage.FormattingEnabled = True
            Me.cmbLanguage.Name = "cmbLanguage"
            Me.toolTip.SetToolTip(Me.cmbLanguage, resources.GetString("cmbLanguage.ToolTip"))
            Me.cmbLanguage.ValueMember = "CountryID"
            '
            'label9
            '
            Me.label9.AccessibleDescription = Nothing
            Me.label9.AccessibleName = Nothing
            resources.ApplyResources(Me.label9, "label9")
            Me.label9.Font = Nothing
            Me.label9.Name = "label9"
            Me.toolTip.SetToolTip(Me.label9, resources.GetString("label9.ToolTip"))
            '
            'label6
            '
            Me.label6.AccessibleDescription = Nothing
            Me.label6.AccessibleName = Nothing
            resources.ApplyResources(Me.label6, "label6")
            Me.label6.Font = Nothing
            Me.label6.Name = "label6"
            Me.toolTip.SetToolTip(Me.label6, resources.GetString("label6.ToolTip"))
            '
            'tabpAddressRefData
            '
            Me.tabpAddressRefData.AccessibleDescription = Nothing
            Me.tabpAddressRefData.AccessibleName = Nothing
            resources.ApplyResources(Me.tabpAddressRefData, "tabpAddressRefData")
            Me.tabpAddressRefData.BackgroundImage = Nothing
            Me.tabpAddressRefData.Controls.Add(Me.btnSALBLoad)
            Me.tabpAddressRefData.Controls.Add(Me.btnDistrictsLoad)
            Me.tabpAddressRefData.Controls.Add(Me.btnProvincesLoad)
            Me.tabpAddressRefData.Controls.Add(Me.btnStatesLoad)
            Me.tabpAddressRefData.Controls.Add(Me.btnCountriesLoad)
            Me.tabpAddressRefData.Controls.Add(Me.btnSALBClear)
            Me.tabpAddressRefData.Controls.Add(Me.btnDistrictsClear)
            Me.tabpAddressRefData.Controls.Add(Me.btnProvincesClear)
            Me.tabpAddressRefData.Controls.Add(Me.btnStatesClear)
            Me.tabpAddressRefData.Controls.Add(Me.btnCountriesClear)
            Me.tabpAddressRefData.Controls.Add(Me.cmbSALBLevel2)
            Me.tabpAddressRefData.Controls.Add(Me.cmbSALBLevel1)
            Me.tabpAddressRefData.Controls.Add(Me.lblSALBL2)
            Me.tabpAddressRefData.Controls.Add(Me.lblSALBL1)
            Me.tabpAddressRefData.Controls.Add(Me.lblSALB)
            Me.tabpAddressRefData.Controls.Add(Me.cmbDistricts)
            Me.tabpAddressRefData.Controls.Add(Me.lblDistrictList)
            Me.tabpAddressRefData.Controls.Add(Me.cmbProvinces)
            Me.tabpAddressRefData.Controls.Add(Me.lblProvinceList)
            Me.tabpAddressRefData.Controls.Add(Me.cmbStates)
            Me.tabpAddressRefData.Controls.Add(Me.lblStateList)
            Me.tabpAddressRefData.Controls.Add(Me.cmbCountries)
            Me.tabpAddressRefData.Controls.Add(Me.lblCountryList)
            Me.tabpAddressRefData.Controls.Add(Me.gbRef)
            Me.tabpAddressRefData.Font = Nothing
            Me.tabpAddressRefData.Name = "tabpAddressRefData"
            Me.toolTip.SetToolTip(Me.tabpAddressRefData, resources.GetString("tabpAddressRefData.ToolTip"))
            Me.tabpAddressRefData.UseVisualStyleBackColor = True
            '
            'btnSALBLoad
            '
            Me.btnSALBLoad.AccessibleDescription = Nothing
            Me.btnSALBLoad.AccessibleName = Nothing
            resources.ApplyResources(Me.btnSALBLoad, "btnSALBLoad")
            Me.btnSALBLoad.BackgroundImage = Nothing
            Me.btnSALBLoad.FlatAppearance.BorderSize = 0
            Me.btnSALBLoad.Font = Nothing
            Me.btnSALBLoad.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Import
            Me.btnSALBLoad.Name = "btnSALBLoad"
            Me.toolTip.SetToolTip(Me.btnSALBLoad, resources.GetString("btnSALBLoad.ToolTip"))
            Me.btnSALBLoad.UseVisualStyleBackColor = True
            '
            'btnDistrictsLoad
            '
            Me.btnDistrictsLoad.AccessibleDescription = Nothing
            Me.btnDistrictsLoad.AccessibleName = Nothing
            resources.ApplyResources(Me.btnDistrictsLoad, "btnDistrictsLoad")
            Me.btnDistrictsLoad.BackgroundImage = Nothing
            Me.btnDistrictsLoad.FlatAppearance.BorderSize = 0
            Me.btnDistrictsLoad.Font = Nothing
            Me.btnDistrictsLoad.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Import
            Me.btnDistrictsLoad.Name = "btnDistrictsLoad"
            Me.toolTip.SetToolTip(Me.btnDistrictsLoad, resources.GetString("btnDistrictsLoad.ToolTip"))
            Me.btnDistrictsLoad.UseVisualStyleBackColor = True
            '
            'btnProvincesLoad
            '
            Me.btnProvincesLoad.AccessibleDescription = Nothing
            Me.btnProvincesLoad.AccessibleName = Nothing
            resources.ApplyResources(Me.btnProvincesLoad, "btnProvincesLoad")
            Me.btnProvincesLoad.BackgroundImage = Nothing
            Me.btnProvincesLoad.FlatAppearance.BorderSize = 0
            Me.btnProvincesLoad.Font = Nothing
            Me.btnProvincesLoad.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Import
            Me.btnProvincesLoad.Name = "btnProvincesLoad"
            Me.toolTip.SetToolTip(Me.btnProvincesLoad, resources.GetString("btnProvincesLoad.ToolTip"))
            Me.btnProvincesLoad.UseVisualStyleBackColor = True
            '
            'btnStatesLoad
            '
            Me.btnStatesLoad.AccessibleDescription = Nothing
            Me.btnStatesLoad.AccessibleName = Nothing
            resources.ApplyResources(Me.btnStatesLoad, "btnStatesLoad")
            Me.btnStatesLoad.BackgroundImage = Nothing
            Me.btnStatesLoad.FlatAppearance.BorderSize = 0
            Me.btnStatesLoad.Font = Nothing
            Me.btnStatesLoad.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Import
            Me.btnStatesLoad.Name = "btnStatesLoad"
            Me.toolTip.SetToolTip(Me.btnStatesLoad, resources.GetString("btnStatesLoad.ToolTip"))
            Me.btnStatesLoad.UseVisualStyleBackColor = True
            '
            'btnCountriesLoad
            '
            Me.btnCountriesLoad.AccessibleDescription = Nothing
            Me.btnCountriesLoad.AccessibleName = Nothing
            resources.ApplyResources(Me.btnCountriesLoad, "btnCountriesLoad")
            Me.btnCountriesLoad.BackgroundImage = Nothing
            Me.btnCountriesLoad.FlatAppearance.BorderSize = 0
            Me.btnCountriesLoad.Font = Nothing
            Me.btnCountriesLoad.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Import
            Me.btnCountriesLoad.Name = "btnCountriesLoad"
            Me.toolTip.SetToolTip(Me.btnCountriesLoad, resources.GetString("btnCountriesLoad.ToolTip"))
            Me.btnCountriesLoad.UseVisualStyleBackColor = True
            '
            'btnSALBClear
            '
            Me.btnSALBClear.AccessibleDescription = Nothing
            Me.btnSALBClear.AccessibleName = Nothing
            resources.ApplyResources(Me.btnSALBClear, "btnSALBClear")
            Me.btnSALBClear.BackgroundImage = Nothing
            Me.btnSALBClear.FlatAppearance.BorderSize = 0
            Me.btnSALBClear.Font = Nothing
            Me.btnSALBClear.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Reset
            Me.btnSALBClear.Name = "btnSALBClear"
            Me.toolTip.SetToolTip(Me.btnSALBClear, resources.GetString("btnSALBClear.ToolTip"))
            Me.btnSALBClear.UseVisualStyleBackColor = True
            '
            'btnDistrictsClear
            '
            Me.btnDistrictsClear.AccessibleDescription = Nothing
            Me.btnDistrictsClear.AccessibleName = Nothing
            resources.ApplyResources(Me.btnDistrictsClear, "btnDistrictsClear")
            Me.btnDistrictsClear.BackgroundImage = Nothing
            Me.btnDistrictsClear.FlatAppearance.BorderSize = 0
            Me.btnDistrictsClear.Font = Nothing
            Me.btnDistrictsClear.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Reset
            Me.btnDistrictsClear.Name = "btnDistrictsClear"
            Me.toolTip.SetToolTip(Me.btnDistrictsClear, resources.GetString("btnDistrictsClear.ToolTip"))
            Me.btnDistrictsClear.UseVisualStyleBackColor = True
            '
            'btnProvincesClear
            '
            Me.btnProvincesClear.AccessibleDescription = Nothing
            Me.btnProvincesClear.AccessibleName = Nothing
            resources.ApplyResources(Me.btnProvincesClear, "btnProvincesClear")
            Me.btnProvincesClear.BackgroundImage = Nothing
            Me.btnProvincesClear.FlatAppearance.BorderSize = 0
            Me.btnProvincesClear.Font = Nothing
            Me.btnProvincesClear.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Reset
            Me.btnProvincesClear.Name = "btnProvincesClear"
            Me.toolTip.SetToolTip(Me.btnProvincesClear, resources.GetString("btnProvincesClear.ToolTip"))
            Me.btnProvincesClear.UseVisualStyleBackColor = True
            '
            'btnStatesClear
            '
            Me.btnStatesClear.AccessibleDescription = Nothing
            Me.btnStatesClear.AccessibleName = Nothing
            resources.ApplyResources(Me.btnStatesClear, "btnStatesClear")
            Me.btnStatesClear.BackgroundImage = Nothing
            Me.btnStatesClear.FlatAppearance.BorderSize = 0
            Me.btnStatesClear.Font = Nothing
            Me.btnStatesClear.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Reset
            Me.btnStatesClear.Name = "btnStatesClear"
            Me.toolTip.SetToolTip(Me.btnStatesClear, resources.GetString("btnStatesClear.ToolTip"))
            Me.btnStatesClear.UseVisualStyleBackColor = True
            '
            'btnCountriesClear
            '
            Me.btnCountriesClear.AccessibleDescription = Nothing
            Me.btnCountriesClear.AccessibleName = Nothing
            resources.ApplyResources(Me.btnCountriesClear, "btnCountriesClear")
            Me.btnCountriesClear.BackgroundImage = Nothing
            Me.btnCountriesClear.FlatAppearance.BorderSize = 0
            Me.btnCountriesClear.Font = Nothing
            Me.btnCountriesClear.Image = Global.RaltaDex.PC.Properties.Resources.Mobile_Toolbar_Reset
            Me.btnCountriesClear.Name = "btnCountriesClear"
            Me.toolTip.SetToolTip(Me.btnCountriesClear, resources.GetString("btnCountriesClear.ToolTip"))
            Me.btnCountriesClear.UseVisualStyleBackColor = True
            '
            'cmbSALBLevel2
            '
            Me.cmbSALBLevel2.AccessibleDescription = Nothing
            Me.cmbSALBLevel2.AccessibleName = Nothing
            resources.ApplyResources(Me.cmbSALBLevel2, "cmbSALBLevel2")
            Me.cmbSALBLevel2.BackgroundImage = Nothing
            Me.cmbSALBLevel2.DisplayMember = "Name"
            Me.cmbSALBLevel2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cmbSALBLevel2.Font = Nothing
            Me.cmbSALBLevel2.FormattingEnabled = True
            Me.cmbSALBLevel2.Name = "cmbSALBLevel2"
            Me.toolTip.SetToolTip(Me.cmbSALBLevel2, resources.GetString("cmbSALBLevel2.ToolTip"))
            Me.cmbSALBLevel2.ValueMember = "Level2ID"
            '
            'cmbSALBLevel1
            '
            Me.cmbSALBLevel1.AccessibleDescription = Nothing
            Me.cmbSALBLevel1.AccessibleName = Nothing
            resources.ApplyResources(Me.cmbSALBLevel1, "cmbSALBLevel1")
            Me.cmbSALBLevel1.BackgroundImage = Nothing
            Me.cmbSALBLevel1.DisplayMember = "Name"
            Me.cmbSALBLevel1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cmbSALBLevel1.Font = Nothing
            Me.cmbSALBLevel1.FormattingEnabled = True
            Me.cmbSALBLevel1.Name = "cmbSALBLevel1"
            Me.toolTip.SetToolTip(Me.cmbSALBLevel1, resources.GetString("cmbSALBLevel1.ToolTip"))
            Me.cmbSALBLevel1.ValueMember = "Level1ID"
            '
            'lblSALBL2
            '
            Me.lblSALBL2.AccessibleDescription = Nothing
            Me.lblSALBL2.AccessibleName = Nothing
            resources.ApplyResources(Me.lblSALBL2, "lblSALBL2")
            Me.lblSALBL2.Font = Nothing
            Me.lblSALBL2.Name = "lblSALBL2"
            Me.toolTip.SetToolTip(Me.lblSALBL2, resources.GetString("lblSALBL2.ToolTip"))
            '
            'lblSALBL1
            '
            Me.lblSALBL1.AccessibleDescription = Nothing
            Me.lblSALBL1.AccessibleName = Nothing
            resources.ApplyResources(Me.lblSALBL1, "lblSALBL1")
            Me.lblSALBL1.Font = Nothing
            Me.lblSALBL1.Name = "lblSALBL1"
            Me.toolTip.SetToolTip(Me.lblSALBL1, resources.GetString("lblSALBL1.ToolTip"))
            '
            'lblSALB
            '
            Me.lblSALB.AccessibleDescription = Nothing
            Me.lblSALB.AccessibleName = Nothing
            resources.ApplyResources(Me.lblSALB, "lblSALB")
            Me.lblSALB.Font = Nothing
            Me.lblSALB.Name = "lblSALB"
            Me.toolTip.SetToolTip(Me.lblSALB, resources.GetString("lblSALB.ToolTip"))
            '
            'cmbDistricts
            '
            Me.cmbDistricts.AccessibleDescription = Nothing
            Me.cmbDistricts.AccessibleName = Nothing
            resources.ApplyResources(Me.cmbDistricts, "cmbDistricts")
            Me.cmbDistricts.BackgroundImage = Nothing
            Me.cmbDistricts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cmbDistricts.Font = Nothing
            Me.cmbDistricts.FormattingEnabled = True
            Me.cmbDistricts.Name = "cmbDistricts"
            Me.toolTip.SetToolTip(Me.cmbDistricts, resources.GetString("cmbDistricts.ToolTip"))
            '
            'lblDistrictList
            '
            Me.lblDistrictList.AccessibleDescription = Nothing
            Me.lblDistrictList.AccessibleName = Nothing
            resources.ApplyResources(Me.lblDistrictList, "lblDistrictList")
            Me.lblDistrictList.Font = Nothing
            Me.lblDistrictList.Name = "lblDistrictList"
            Me.toolTip.SetToolTip(Me.lblDistrictList, resources.GetString("lblDistrictList.ToolTip"))
            '
            'cmbProvinces
            '
            Me.cmbProvinces.AccessibleDescription = Nothing
            Me.cmbProvinces.AccessibleName = Nothing
            resources.ApplyResources(Me.cmbProvinces, "cmbProvinces")
            Me.cmbProvinces.BackgroundImage = Nothing
            Me.cmbProvinces.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cmbProvinces.Font = Nothing
            Me.cmbProvinces.FormattingEnabled = True
            Me.cmbProvinces.Name = "cmbProvinces"
            Me.toolTip.SetToolTip(Me.cmbProvinces, resources.GetString("cmbProvinces.ToolTip"))
            '
            'lblProvinceList
            '
            Me.lblProvinceList.AccessibleDescription = Nothing
            Me.lblProvinceList.AccessibleName = Nothing
            resources.ApplyResources(Me.lblProvinceList, "lblProvinceList")
            Me.lblProvinceList.Font = Nothing
            Me.lblProvinceList.Name = "lblProvinceList"
            Me.toolTip.SetToolTip(Me.lblProvinceList, resources.GetString("lblProvinceList.ToolTip"))
            '
            'cmbStates
            '
            Me.cmbStates.AccessibleDescription = Nothing
            Me.cmbStates.AccessibleName = Nothing
            resources.ApplyResources(Me.cmbStates, "cmbStates")
            Me.cmbStates.BackgroundImage = Nothing
            Me.cmbStates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cmbStates.Font = Nothing
            Me.cmbStates.FormattingEnabled = True
            Me.cmbStates.Name = "cmbStates"
            Me.toolTip.SetToolTip(Me.cmbStates, resources.GetString("cmbStates.ToolTip"))
            '
            'lblStateList
            '
            Me.lblStateList.AccessibleDescription = Nothing
            Me.lblStateList.AccessibleName = Nothing
            resources.ApplyResources(Me.lblStateList, "lblStateList")
            Me.lblStateList.Font = Nothing
            Me.lblStateList.Name = "lblStateList"
            Me.toolTip.SetToolTip(Me.lblStateList, resources.GetString("lblStateList.ToolTip"))
            '
            'cmbCountries
            '
            Me.cmbCountries.AccessibleDescription = Nothing
            Me.cmbCountries.AccessibleName = Nothing
            resources.ApplyResources(Me.cmbCountries, "cmbCountries")
            Me.cmbCountries.BackgroundImage = Nothing
            Me.cmbCountries.DisplayMember = "Name"
            Me.cmbCountries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cmbCountries.Font = Nothing
            Me.cmbCountries.FormattingEnabled = True
            Me.cmbCountries.Name = "cmbCountries"
            Me.toolTip.SetToolTip(Me.cmbCountries, resources.GetString("cmbCountries.ToolTip"))
            Me.cmbCountries.ValueMember = "CountryID"
            '
            'lblCountryList
            '
            Me.lblCountryList.AccessibleDescription = Nothing
            Me.lblCountryList.AccessibleName = Nothing
            resources.ApplyResources(Me.lblCountryList, "lblCountryList")
            Me.lblCountryList.Font = Nothing
            Me.lblCountryList.Name = "lblCountryList"
            Me.toolTip.SetToolTip(Me.lblCountryList, resources.GetString("lblCountryList.ToolTip"))
            '
            'gbRef
            '
            Me.gbRef.AccessibleDescription = Nothing
            Me.gbRef.AccessibleName = Nothing
            resources.ApplyResources(Me.gbRef, "gbRef")
            Me.gbRef.BackgroundImage = Nothing
            Me.gbRef.Controls.Add(Me.cbRefDistrictList)
            Me.gbRef.Controls.Add(Me.cbRefProvinceList)
            Me.gbRef.Controls.Add(Me.cbRefStateList)
            Me.gbRef.Controls.Add(Me.cbRefCountryList)
            Me.gbRef.Controls.Add(Me.rbRefUseLists)
            Me.gbRef.Controls.Add(Me.rbRefUseSALB)
            Me.gbRef.Controls.Add(Me.rbRefDoNotUse)
            Me.gbRef.Font = Nothing
            Me.gbRef.Name = "gbRef"
            Me.gbRef.TabStop = False
            Me.toolTip.SetToolTip(Me.gbRef, resources.GetString("gbRef.ToolTip"))
            '
            'cbRefDistrictList
            '
            Me.cbRefDistrictList.AccessibleDescription = Nothing
            Me.cbRefDistrictList.AccessibleName = Nothing
            resources.ApplyResources(Me.cbRefDistrictList, "cbRefDistrictList")
            Me.cbRefDistrictList.BackgroundImage = Nothing
            Me.cbRefDistrictList.Font = Nothing
            Me.cbRefDistrictList.Name = "cbRefDistrictList"
            Me.toolTip.SetToolTip(Me.cbRefDistrictList, resources.GetString("cbRefDistrictList.ToolTip"))
            Me.cbRefDistrictList.UseVisualStyleBackColor = True
            '
            'cbRefProvinceList
            '
            Me.cbRefProvinceList.AccessibleDescription = Nothing
            Me.cbRefProvinceList.AccessibleName = Nothing
            resources.ApplyResources(Me.cbRefProvinceList, "cbRefProvinceList")
            Me.cbRefProvinceList.BackgroundImage = Nothing
            Me.cbRefProvinceList.Font = Nothing
            Me.cbRefProvinceList.Name = "cbRefProvinceList"
            Me.toolTip.SetToolTip(Me.cbRefProvinceList, resources.GetString("cbRefProvinceList.ToolTip"))
            Me.cbRefProvinceList.UseVisualStyleBackColor = True
            '
            'cbRefStateList
            '
            Me.cbRefStateList.AccessibleDescription = Nothing
            Me.cbRefStateList.AccessibleName = Nothing
            resources.ApplyResources(Me.cbRefStateList, "cbRefStateList")
            Me.cbRefStateList.BackgroundImage = Nothing
            Me.cbRefStateList.Font = Nothing
            Me.cbRefStateList.Name = "cbRefStateList"
            Me.toolTip.SetToolTip(Me.cbRefStateList, resources.GetString("cbRefStateList.ToolTip"))
            Me.cbRefStateList.UseVisualStyleBackColor = True
            '
            'cbRefCountryList
            '
            Me.cbRefCountryList.AccessibleDescription = Nothing
            Me.cbRefCountryList.AccessibleName = Nothing
            resources.ApplyResources(Me.cbRefCountryList, "cbRefCountryList")
            Me.cbRefCountryList.BackgroundImage = Nothing
            Me.cbRefCountryList.Font = Nothing
            Me.cbRefCountryList.Name = "cbRefCountryList"
            Me.toolTip.SetToolTip(Me.cbRefCountryList, resources.GetString("cbRefCountryList.ToolTip"))
            Me.cbRefCountryList.UseVisualStyleBackColor = True
            '
            'rbRefUseLists
            '
            Me.rbRefUseLists.AccessibleDescription = Nothing
            Me.rbRefUseLists.AccessibleName = Nothing
            resources.ApplyResources(Me.rbRefUseLists, "rbRefUseLists")
            Me.rbRefUseLists.BackgroundImage = Nothing
            Me.rbRefUseLists.Font = Nothing
            Me.rbRefUseLists.Name = "rbRefUseLists"
            Me.rbRefUseLists.TabStop = True
            Me.toolTip.SetToolTip(Me.rbRefUseLists, resources.GetString("rbRefUseLists.ToolTip"))
            Me.rbRefUseLists.UseVisualStyleBackColor = True
            '
            'rbRefUseSALB
            '
            Me.rbRefUseSALB.AccessibleDescription = Nothing
            Me.rbRefUseSALB.AccessibleName = Nothing
            resources.ApplyResources(Me.rbRefUseSALB, "rbRefUseSALB")
            Me.rbRefUseSALB.BackgroundImage = Nothing
            Me.rbRefUseSALB.Font = Nothing
            Me.rbRefUseSALB.Name = "rbRefUseSALB"
            Me.rbRefUseSALB.TabStop = True
            Me.toolTip.SetToolTip(Me.rbRefUseSALB, resources.GetString("rbRefUseSALB.ToolTip"))
            Me.rbRefUseSALB.UseVisualStyleBackColor = True
            '
            'rbRefDoNotUse
            '
            Me.rbRefDoNotUse.AccessibleDescription = Nothing
            Me.rbRefDoNotUse.AccessibleName = Nothing
            resources.ApplyResources(Me.rbRefDoNotUse, "rbRefDoNotUse")
            Me.rbRefDoNotUse.BackgroundImage = Nothing
            Me.rbRefDoNotUse.Font = Nothing
            Me.rbRefDoNotUse.Name = "rbRefDoNotUse"
            Me.rbRefDoNotUse.TabStop = True
            Me.toolTip.SetToolTip(Me.rbRefDoNotUse, resources.GetString("rbRefDoNotUse.ToolTip"))
            Me.rbRefDoNotUse.UseVisualStyleBackColor = True
            '
            'SettingsDialog
            '
            Me.AccessibleDescription = Nothing
            Me.AccessibleName = Nothing
            resources.ApplyResources(Me, "$this")
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.BackgroundImage = Nothing
            Me.Controls.Add(Me.tabC)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.btnSave)
            Me.Font = Nothing
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            Me.Icon = Nothing
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "SettingsDialog"
            Me.ShowIcon = False
            Me.ShowInTaskbar = False
            Me.toolTip.SetToolTip(Me, resources.GetString("$this.ToolTip"))
            Me.tabC.ResumeLayout(False)
            Me.tabpApp.ResumeLayout(False)
            Me.tabpApp.PerformLayout()
            Me.tabpAddressRefData.ResumeLayout(False)
            Me.tabpAddressRefData.PerformLayout()
            Me.gbRef.ResumeLayout(False)
            Me.gbRef.PerformLayout()
            Me.ResumeLayout(False)

        End Sub

        Private WithEvents btnCancel As System.Windows.Forms.Button
        Private WithEvents btnSave As System.Windows.Forms.Button
        Private WithEvents ofdOpenFile As System.Windows.Forms.OpenFileDialog
        Private WithEvents tabC As System.Windows.Forms.TabControl
        Private WithEvents tabpApp As System.Windows.Forms.TabPage
        Private WithEvents tabpAddressRefData As System.Windows.Forms.TabPage
        Private WithEvents cbUseEnter As System.Windows.Forms.CheckBox
        Private WithEvents cmbLanguage As System.Windows.Forms.ComboBox
        Private WithEvents label9 As System.Windows.Forms.Label
        Private WithEvents label6 As System.Windows.Forms.Label
        Private WithEvents btnSALBLoad As System.Windows.Forms.Button
        Private WithEvents btnDistrictsLoad As System.Windows.Forms.Button
        Private WithEvents btnProvincesLoad As System.Windows.Forms.Button
        Private WithEvents btnStatesLoad As System.Windows.Forms.Button
        Private WithEvents btnCountriesLoad As System.Windows.Forms.Button
        Private WithEvents btnSALBClear As System.Windows.Forms.Button
        Private WithEvents btnDistrictsClear As System.Windows.Forms.Button
        Private WithEvents btnProvincesClear As System.Windows.Forms.Button
        Private WithEvents btnStatesClear As System.Windows.Forms.Button
        Private WithEvents btnCountriesClear As System.Windows.Forms.Button
        Private WithEvents cmbSALBLevel2 As System.Windows.Forms.ComboBox
        Private WithEvents cmbSALBLevel1 As System.Windows.Forms.ComboBox
        Private WithEvents lblSALBL2 As System.Windows.Forms.Label
        Private WithEvents lblSALBL1 As System.Windows.Forms.Label
        Private WithEvents lblSALB As System.Windows.Forms.Label
        Private WithEvents cmbDistricts As System.Windows.Forms.ComboBox
        Private WithEvents lblDistrictList As System.Windows.Forms.Label
        Private WithEvents cmbProvinces As System.Windows.Forms.ComboBox
        Private WithEvents lblProvinceList As System.Windows.Forms.Label
        Private WithEvents cmbStates As System.Windows.Forms.ComboBox
        Private WithEvents lblStateList As System.Windows.Forms.Label
        Private WithEvents cmbCountries As System.Windows.Forms.ComboBox
        Private WithEvents lblCountryList As System.Windows.Forms.Label
        Private WithEvents gbRef As System.Windows.Forms.GroupBox
        Private WithEvents cbRefDistrictList As System.Windows.Forms.CheckBox
        Private WithEvents cbRefProvinceList As System.Windows.Forms.CheckBox
        Private WithEvents cbRefStateList As System.Windows.Forms.CheckBox
        Private WithEvents cbRefCountryList As System.Windows.Forms.CheckBox
        Private WithEvents rbRefUseLists As System.Windows.Forms.RadioButton
        Private WithEvents rbRefUseSALB As System.Windows.Forms.RadioButton
        Private WithEvents rbRefDoNotUse As System.Windows.Forms.RadioButton
        Private WithEvents cbDisableUpDownDefault As System.Windows.Forms.CheckBox
        Private WithEvents cbEnableRefDataCaching As System.Windows.Forms.CheckBox
        Private WithEvents label10 As System.Windows.Forms.Label
        Private WithEvents toolTip As System.Windows.Forms.ToolTip

    End Class
End Namespace
