Imports System.Reflection
Imports RaltaDex.BLL
Imports RaltaDex.BLL.Core
Imports RaltaDex.PC
Imports RaltaDex.PC.Forms

''' <summary>
''' The visit and options dialogs driven as IAMain opens them (modally, the test acting on the shown form),
''' on a copy of the shipped database.
''' </summary>
Public Class IATests
    Inherits DatabaseTest

    ''' <summary>
    ''' Every child here is born on 1 Jan 2022, so a visit on 10 Jan 2023 falls at 374 days, under
    ''' two years.
    ''' </summary>
    Private Shared ReadOnly Dob As New Date(2022, 1, 1)
    ''' <summary>
    ''' Set from inside a timer tick when a dialog action throws; ShowModal, and the IAMain tests
    ''' directly, rethrow it once the modal loop has ended.
    ''' </summary>
    Private _failure As Exception

    ''' <summary>
    ''' Each date becomes one visit of 9 kg and 75 cm, added through AddVisit in the order given.
    ''' </summary>
    Private Shared Function NewChild(ParamArray dates As Date()) As Child
        Dim c As New Child() With {.DisplayID = "1", .FirstName = "Ana", .Sex = Gender.Female, .DateOfBirth = Dob}
        For Each d As Date In dates
            c.AddVisit(New Visit(c) With {.Date = d, .Weight = 9D, .Height = 75D})
        Next
        Return c
    End Function

    ''' <summary>
    ''' Runs act on the first open form that matches as soon as it is shown, then closes it unless act
    ''' gave it a result. A failure inside act is kept for ShowModal to throw.
    ''' </summary>
    Private Sub WhenShown(ByVal match As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        ' A Windows Forms timer ticks on the UI thread, so it keeps polling every 100 ms while
        ' ShowDialog runs its modal loop and the test's own call is blocked inside it.
        Dim timer As New Timer() With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(match)
                                   If f Is Nothing Then Exit Sub
                                   ' Stopped before act runs, so act runs once even if it opens
                                   ' further modal forms that keep this tick busy.
                                   timer.Stop()
                                   Try
                                       act(f)
                                   Catch ex As Exception
                                       ' Caught rather than let out of the Tick handler, where it
                                       ' would not reach the test; the form is still closed below
                                       ' so the modal loop ends.
                                       _failure = ex
                                   End Try
                                   ' A form that act left without a result is closed, which makes
                                   ' a modal ShowDialog return Cancel, the result
                                   ' ASecondVisitOnTheSameDateIsRefused expects.
                                   If f.DialogResult = DialogResult.None Then f.Close()
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Shows the dialog modally and disposes of it (left to the finalizer, mono's Form.Dispose throws).
    ''' </summary>
    Private Function ShowModal(ByVal dialog As Form, ByVal act As Action(Of Form)) As DialogResult
        ' The watcher must be armed before ShowDialog, which blocks until the dialog closes.
        WhenShown(Function(f) f Is dialog, act)
        Dim result As DialogResult
        Using dialog
            result = dialog.ShowDialog()
        End Using
        ' The failure is rethrown only after the dialog is gone, wrapped so the inner exception
        ' keeps its own stack.
        If _failure IsNot Nothing Then Throw New Exception("Failed inside the dialog", _failure)
        Return result
    End Function

    Private Shared Function Find(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        ' Searches child controls recursively; Single demands exactly one control with that name
        ' anywhere in the form.
        Return CType(f.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        ' PerformClick raises Click as a user click would, so the button's handler and any
        ' DialogResult it sets take effect.
        Find(Of Button)(f, name).PerformClick()
    End Sub

    <Fact>
    Public Sub ANewVisitIsSavedIntoTheChild()
        Dim c As Child = NewChild()
        ' With Nothing for the visit, the saved visit is read from CurrentVisit once the dialog
        ' has closed.
        Dim dialog As New IAVisitDialog(c, Nothing)
        Assert.Equal(DialogResult.OK, ShowModal(dialog, Sub(f)
                                                           ' 10 Jan 2023 is under two years from Dob, so with
                                                           ' 9.1 kg the BMI is 9.1 / 0.757² = 9.1 / 0.573 ≈
                                                           ' 15.88, shown as 15.9.
                                                           Find(Of DateTimePicker)(f, "dtpDateOfVisit").Value = New Date(2023, 1, 10)
                                                           Find(Of Controls.NumericUpDownX)(f, "nudWeight").Value = 9.1D
                                                           Find(Of Controls.NumericUpDownX)(f, "nudLength").Value = 75D
                                                           ' 75 cm measured standing before 2 years counts as 75.7 cm.
                                                           Assert.Equal((15.9D).ToString(), Find(Of Label)(f, "lblBMI").Text)
                                                           Click(f, "btnSave")
                                                       End Sub))
        ' The visit handed back is added to the child and stored, then the child is read again
        ' from the database.
        c.AddVisit(dialog.CurrentVisit)
        c.ApplyDataChanges()

        Dim v As Visit = Child.GetAllChildren().SmartFind("ChildID", c.ChildID).Visits.Single()
        ' The stored height stays 75 as entered, so the 75.7 is not stored, and IsRecumbent stays
        ' False.
        Assert.Equal(New Object() {New Date(2023, 1, 10), 9.1D, 75D, False}, New Object() {v.Date, v.Weight, v.Height, v.IsRecumbent})
    End Sub

    <Fact>
    Public Sub ASecondVisitOnTheSameDateIsRefused()
        Dim c As Child = NewChild(New Date(2023, 1, 10))
        Dim message As Object = Nothing
        Assert.Equal(DialogResult.Cancel, ShowModal(New IAVisitDialog(c, Nothing), Sub(f)
                                                                                    ' Same day at 08:30, so the refusal shows that the
                                                                                    ' existing visit's date is matched without its time
                                                                                    ' of day.
                                                                                    Find(Of DateTimePicker)(f, "dtpDateOfVisit").Value = New Date(2023, 1, 10, 8, 30, 0)
                                                                                    ' The box shows its text from a field of its own.
                                                                                    WhenShown(Function(box) box.GetType().Name = "MessageBoxForm",
                                                                                              Sub(box) message = box.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance) _
                                                                                                  .Select(Function(fi) fi.GetValue(box)).OfType(Of String)().ToArray())
                                                                                    Click(f, "btnSave")
                                                                                End Sub))
        ' The message is looked for among every string field the box held.
        Assert.Contains(Resources.Texts.IAVisitDialog_MsgDateExists, CType(message, String()))
        ' The refused visit was not added.
        Assert.Equal(1, c.Visits.Count)
    End Sub

    <Fact>
    Public Sub AnExistingVisitEditedKeepsItsDate()
        Dim c As Child = NewChild(New Date(2023, 1, 10))
        ' Stored first, so the edit below turns the visit from Unchanged into Modified.
        c.ApplyDataChanges()
        Dim v As Visit = c.Visits(0)
        Assert.Equal(DialogResult.OK, ShowModal(New IAVisitDialog(c, v), Sub(f)
                                                                             Dim dtp As DateTimePicker = Find(Of DateTimePicker)(f, "dtpDateOfVisit")
                                                                             Assert.False(dtp.Enabled)
                                                                             ' The disabled picker still takes a value set in
                                                                             ' code, yet Save keeps the visit's original date.
                                                                             dtp.Value = New Date(2023, 2, 1)
                                                                             Find(Of Controls.NumericUpDownX)(f, "nudWeight").Value = 9.4D
                                                                             Click(f, "btnSave")
                                                                         End Sub))
        ' The dialog edits the Visit object passed in: its date is unchanged, its weight is 9.4
        ' and its state is Modified.
        Assert.Equal(New Object() {New Date(2023, 1, 10), 9.4D, BaseBusinessObject.DataState.Modified}, New Object() {v.Date, v.Weight, v.State})
    End Sub

    <Fact>
    Public Sub TheChartGetsEveryVisitInDateOrderWithTheCurrentOneMarked()
        Dim c As Child = NewChild(New Date(2023, 1, 1), New Date(2023, 3, 1), New Date(2023, 5, 1))
        Dim days As Integer() = Nothing, index As Integer = -1
        ' The dialog's own result is ignored; only what the chart received is checked.
        ShowModal(New IAVisitDialog(c, Nothing), Sub(f)
                                                     Find(Of DateTimePicker)(f, "dtpDateOfVisit").Value = New Date(2023, 4, 1)
                                                     WhenShown(Function(g) TypeOf g Is GraphDialog,
                                                               Sub(g)
                                                                   ' Reads the chart dialog's private fields while it
                                                                   ' is open.
                                                                   Dim field = Function(name As String) GetType(GraphDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(g)
                                                                   days = CType(field("_anthroResults"), AnthropometricResult()).Select(Function(r) r.AgeInDays).ToArray()
                                                                   index = CInt(field("_currentResultIndex"))
                                                               End Sub)
                                                     ' The chart opens from the graph button of the
                                                     ' dialog's tool strip, which sets off the watcher
                                                     ' above.
                                                     Find(Of ToolStrip)(f, "toolStrip1").Items("tsbMMGraph").PerformClick()
                                                 End Sub)
        ' Ages in days from 1 Jan 2022: 1 Jan 2023 is 365, 1 Mar 424, 1 Apr (the new visit) 455
        ' and 1 May 485, so the new visit sits between the stored ones.
        Assert.Equal({365, 424, 455, 485}, days)
        ' Index 2 is the new visit's place in that order.
        Assert.Equal(2, index)
    End Sub

    <Fact>
    Public Sub TheOptionsDialogWritesIAAutoIDAndSavesIt()
        ShowModal(New IAOptionsDialog(), Sub(f)
                                             ' The first-start settings that DatabaseTest builds
                                             ' have automatic IDs chosen.
                                             Assert.True(Find(Of RadioButton)(f, "rbAutoID").Checked)
                                             Find(Of RadioButton)(f, "rbManualID").Checked = True
                                             Click(f, "btnOK")
                                         End Sub)
        Assert.False(Program.AppSettings.IAAutoID)
        ' Config.Load reads the settings back as stored, so OK has both changed
        ' Program.AppSettings and saved them.
        Assert.False(Config.Load().IAAutoID)
    End Sub

    ''' <summary>
    ''' IAMain as Start opens it, with a new child filled in, not yet saved.
    ''' </summary>
    Private Shared Function OpenMainWithNewChild() As IAMain
        ' Shown so its Load runs, then NewChild is invoked as a handler with a Nothing sender and
        ' empty EventArgs.
        Dim main As New IAMain()
        main.Show()
        Run(main, "NewChild")
        Field(Of TextBox)(main, "txtFirstName").Text = "Ana"
        Field(Of RadioButton)(main, "rbFemale").Checked = True
        Field(Of DateTimePicker)(main, "dtpDateOfBirth").Value = Dob
        Return main
    End Function

    <Fact>
    Public Sub IAMainStoresAChildAndItsVisitAndACancelledEditKeepsTheStoredWeight()
        Using main As IAMain = OpenMainWithNewChild()
            ' Arms the watcher before NewVisit, which opens the visit dialog modally and returns
            ' only once it closes.
            Dim newVisit = Sub(d As Date, weight As Decimal)
                               WhenShown(Function(f) TypeOf f Is IAVisitDialog, Sub(f)
                                                                                    Find(Of DateTimePicker)(f, "dtpDateOfVisit").Value = d
                                                                                    Find(Of Controls.NumericUpDownX)(f, "nudWeight").Value = weight
                                                                                    Click(f, "btnSave")
                                                                                End Sub)
                               Run(main, "NewVisit")
                           End Sub
            ' The chart button writes the weight into the visit before it draws.
            Dim editChartCancelAndSave = Sub(index As Integer)
                                             ' Selecting the row picks the visit OpenVisit opens;
                                             ' the weight is set to 12 and the chart drawn before
                                             ' Cancel, then IAMain saves.
                                             Field(Of ListView)(main, "lvVisits").Items(index).Selected = True
                                             WhenShown(Function(f) TypeOf f Is IAVisitDialog, Sub(f)
                                                                                                  Find(Of Controls.NumericUpDownX)(f, "nudWeight").Value = 12D
                                                                                                  WhenShown(Function(g) TypeOf g Is GraphDialog, Sub(g) g.Close())
                                                                                                  Find(Of ToolStrip)(f, "toolStrip1").Items("tsbMMGraph").PerformClick()
                                                                                                  Click(f, "btnCancel")
                                                                                              End Sub)
                                             Run(main, "OpenVisit")
                                             Run(main, "SaveClick")
                                         End Sub
            ' The first visit is stored before it is edited, so the cancelled edit meets a stored
            ' weight of 10.8.
            newVisit(New Date(2023, 1, 10), 10.8D)
            Run(main, "SaveClick")
            editChartCancelAndSave(0)
            ' A visit not stored yet has no stored values to read back.
            newVisit(New Date(2023, 2, 10), 11D)
            ' The second visit is edited before any save; the SaveClick inside
            ' editChartCancelAndSave is what stores it.
            editChartCancelAndSave(1)
        End Using
        ' These dialogs are opened by IAMain rather than by ShowModal, so a failure kept from a
        ' tick is rethrown here.
        If _failure IsNot Nothing Then Throw New Exception("Failed inside the dialog", _failure)
        Dim weights = Child.GetAllChildren().Single().Visits.Select(Function(v) New Object() {v.Date, v.Weight})
        ' Read back from the database, both weights are still the entered 10.8 and 11, not the 12
        ' typed before Cancel.
        Assert.Equal({New Object() {New Date(2023, 1, 10), 10.8D}, New Object() {New Date(2023, 2, 10), 11D}}, weights)
    End Sub

    <Fact>
    Public Sub AVariableDefinedInIAMainIsOfferedByTheNextNewVisit()
        Dim names As String() = Nothing
        Using main As IAMain = OpenMainWithNewChild()
            ' Setting DialogResult on a modal form closes it, so EditAdditionalData's dialog ends
            ' with OK and the watcher leaves it alone.
            WhenShown(Function(f) TypeOf f Is AdditionalDataDialog, Sub(f)
                                                                        Field(Of TextBox)(f, "txtName").Text = "Meals"
                                                                        Run(f, "btnAdd_Click")
                                                                        f.DialogResult = DialogResult.OK
                                                                    End Sub)
            Run(main, "EditAdditionalData")
            ' Collects the label texts that the next visit dialog shows for additional variables.
            WhenShown(Function(f) TypeOf f Is IAVisitDialog, Sub(f) names = Find(Of Panel)(f, "pnlAdditionalData").Controls.OfType(Of Label)().Select(Function(l) l.Text).ToArray())
            Run(main, "NewVisit")
        End Using
        Assert.Equal({"Meals"}, names)
        ' The variable is also written to the stored settings as the template.
        Assert.Equal("Meals", Config.Load().IAAdditionalDataTemplate.Single().Name)
    End Sub

    <Fact>
    Public Sub AnAddressChosenFromTheSALBListsIsReadBackWithTheChild()
        ' One temporary file is written twice, first with the country list, then with the SALB
        ' rows, each line as semicolon-separated fields.
        Dim file As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(file, {"PER;Peru"})
        BLL.Reference.Country.LoadCountriesFromFile(file)
        ' Three rows for PER, two of them under Lima.
        IO.File.WriteAllLines(file, {"PER;Lima;Barranco", "PER;Lima;Miraflores", "PER;Cusco;Wanchaq"})
        BLL.Reference.SALB.LoadSALBFromFile(file, BLL.Reference.Country.GetCountries(False))
        IO.File.Delete(file)
        ' With UseSALB, the address fields of the IAMain built next use the loaded lists.
        Program.AppSettings.AddressRefData = Config.AddressReference.UseSALB
        Dim chosen As String() = {"Peru", "Lima", "Miraflores", "Calle 5"}
        Dim names As String() = {"Country", "SALBLevel1", "SALBLevel2", "Place"}
        Using main As IAMain = OpenMainWithNewChild()
            Dim fields As Dictionary(Of String, Control) = Field(Of Dictionary(Of String, Control))(main, "_addressFields")
            ' Country and both SALB levels are chosen in that order, each from its combo box;
            ' Place is typed.
            For i As Integer = 0 To 2
                CType(fields(names(i)), ComboBox).SelectedItem = chosen(i)
            Next
            fields("Place").Text = chosen(3)
            Run(main, "SaveClick")
        End Using
        ' A fresh IAMain reads the stored child back; selecting it at index 0 fills the address
        ' fields again.
        Using main As New IAMain()
            main.Show()
            Field(Of ListBox)(main, "lstChildren").SelectedIndex = 0
            Dim fields As Dictionary(Of String, Control) = Field(Of Dictionary(Of String, Control))(main, "_addressFields")
            ' All four fields show the chosen texts, Place included.
            Assert.Equal(chosen, names.Select(Function(n) fields(n).Text))
        End Using
    End Sub

End Class
