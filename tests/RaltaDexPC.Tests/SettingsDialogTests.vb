Imports System.IO
Imports RaltaDex.PC.Forms

''' <summary>
''' The settings dialog as the Start form opens it, on a copy of the shipped database (tests/run.sh gives the tests
''' a temporary home, which holds the settings, the log and the file dialog's memory). A timer answers the modal
''' windows the dialog opens, as a user would: the file dialog gets the queued file name and Open, a message box
''' its default button (Yes, OK).
''' </summary>
Public Class SettingsDialogTests
    Inherits DatabaseTest

    Private ReadOnly _dialog As SettingsDialog
    Private ReadOnly _files As New Queue(Of String)
    Private ReadOnly _written As New List(Of String)
    ''' <summary>The captions of the message boxes answered.</summary>
    Private ReadOnly _boxes As New List(Of String)
    Private WithEvents _answer As New Timer() With {.Interval = 100}
    ''' <summary>The window answered last, skipped until the next click (the file dialog's window is reused).</summary>
    Private _answered As Form

    Public Sub New()
        _dialog = New SettingsDialog()
        _dialog.Show()
        _answer.Start()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs) Handles _answer.Tick
        Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
        If box Is Nothing OrElse box Is _answered Then Return
        _answered = box
        If TypeOf box.ActiveControl Is ComboBox Then box.ActiveControl.Text = _files.Dequeue() Else _boxes.Add(box.Text)
        ' Clicked once this tick is over, so that a box the click opens is answered too.
        box.BeginInvoke(New MethodInvoker(AddressOf box.AcceptButton.PerformClick))
    End Sub

    Private Function Find(Of T As Control)(ByVal name As String) As T
        Return CType(_dialog.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>Shows the button's tab and clicks it, with the lines of a file for the file dialog.</summary>
    Private Sub Click(ByVal button As String, ByVal ParamArray lines As String())
        If lines.Length > 0 Then
            _files.Enqueue(Path.GetTempFileName())
            _written.Add(_files.Peek())
            File.WriteAllLines(_files.Peek(), lines)
        End If
        Dim b As Button = Find(Of Button)(button)
        If TypeOf b.Parent Is TabPage Then Find(Of TabControl)("tabC").SelectedTab = CType(b.Parent, TabPage)
        _answered = Nothing
        b.PerformClick()
    End Sub

    Private Shared Function Names(ByVal combo As ComboBox) As String()
        Return combo.Items.Cast(Of Object)().Select(Function(i) combo.GetItemText(i)).OrderBy(Function(n) n).ToArray()
    End Function

    <Theory>
    <InlineData("States")>
    <InlineData("Provinces")>
    <InlineData("Districts")>
    Public Sub ListLoadsIntoItsComboAndClears(ByVal list As String)
        Click("btn" & list & "Load", "Lima", "", "Cusco", "Lima")
        Assert.Equal({"Cusco", "Lima"}, Names(Find(Of ComboBox)("cmb" & list)))
        Click("btn" & list & "Clear")
        Assert.Empty(Names(Find(Of ComboBox)("cmb" & list)))
        Assert.Equal(1, _boxes.Count)
    End Sub

    <Fact>
    Public Sub CountriesAndBoundariesLoadIntoTheirCombosAndClear()
        Dim countries As ComboBox = Find(Of ComboBox)("cmbCountries")
        Dim level1 As ComboBox = Find(Of ComboBox)("cmbSALBLevel1")
        Dim level2 As ComboBox = Find(Of ComboBox)("cmbSALBLevel2")
        Click("btnCountriesLoad", "PER;Peru", "BOL;Bolivia")
        Assert.Equal({"Bolivia", "Peru"}, Names(countries))
        countries.SelectedIndex = 1
        Click("btnSALBLoad", "PER;Lima;Barranco", "ARG;Salta;Cafayate")
        Assert.Empty(Names(level1))
        Assert.Contains("ARG", File.ReadAllText(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "RaltaDex", "Log.xml")))
        Click("btnSALBLoad", "PER;Lima;Barranco", "PER;Lima;Miraflores")
        Assert.Equal({"Lima"}, Names(level1))
        Assert.Equal({"Barranco", "Miraflores"}, Names(level2))
        Click("btnCountriesClear")
        Assert.Equal({"Peru"}, Names(countries))
        Click("btnSALBClear")
        Assert.Empty(Names(level1))
        Assert.False(level2.Enabled)
        Click("btnCountriesClear")
        Assert.Empty(Names(countries))
        Assert.False(level1.Enabled)
        Assert.Equal(4, _boxes.Count)
    End Sub

    <Fact>
    Public Sub SaveWritesEverySettingAndConfigReadsItBack()
        Find(Of ComboBox)("cmbLanguage").SelectedValue = "ru"
        For Each box As String In {"cbUseEnter", "cbDisableUpDownDefault", "cbEnableRefDataCaching", "rbRefUseLists", "cbRefStateList", "cbRefDistrictList"}
            CType(Find(Of Control)(box), Object).Checked = True
        Next
        Click("btnSave")
        Dim saved As Config = Config.Load()
        Assert.Equal("ru", saved.Language)
        Assert.True(saved.UseEnterForNextControl AndAlso saved.DisableDefaultUpDownBehaviour AndAlso saved.EnableRefDataCaching)
        Assert.Equal(Config.AddressReference.UseLists, CType(saved.AddressRefData, Config.AddressReference))
        Assert.Equal(2 Or 8, saved.AddressLists)
        Assert.Equal(DialogResult.OK, _dialog.DialogResult)
    End Sub

    <Fact>
    Public Sub AStoredLanguageNotOfferedIsShownAndSavedAsEnglish()
        Program.AppSettings.Language = "de"
        Using d As New SettingsDialog()
            d.Show()
            Assert.Equal("en", CType(d.Controls.Find("cmbLanguage", True).Single(), ComboBox).SelectedValue)
            _answered = Nothing
            CType(d.Controls.Find("btnSave", True).Single(), Button).PerformClick()
        End Using
        Assert.Equal("en", Config.Load().Language)
    End Sub

    <Theory>
    <InlineData("cmbLanguage", True)>
    <InlineData("cbEnableRefDataCaching", True)>
    <InlineData("cbUseEnter", False)>
    Public Sub RestartWarningOnlyWhenLanguageOrCachingChanges(ByVal changed As String, ByVal warned As Boolean)
        If changed = "cmbLanguage" Then
            Find(Of ComboBox)(changed).SelectedValue = "fr"
        Else
            Find(Of CheckBox)(changed).Checked = True
        End If
        Click("btnSave")
        Assert.Equal(If(warned, 1, 0), _boxes.Count)
    End Sub

    Public Overrides Sub Dispose()
        _answer.Dispose()
        _dialog.Dispose()
        For Each f As String In _written
            File.Delete(f)
        Next
        MyBase.Dispose()
    End Sub

End Class
