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

    Private Shared ReadOnly Dob As New Date(2022, 1, 1)
    Private _failure As Exception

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
        Dim timer As New Timer() With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(match)
                                   If f Is Nothing Then Exit Sub
                                   timer.Stop()
                                   Try
                                       act(f)
                                   Catch ex As Exception
                                       _failure = ex
                                   End Try
                                   If f.DialogResult = DialogResult.None Then f.Close()
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Shows the dialog modally and disposes of it (left to the finalizer, mono's Form.Dispose throws).
    ''' </summary>
    Private Function ShowModal(ByVal dialog As Form, ByVal act As Action(Of Form)) As DialogResult
        WhenShown(Function(f) f Is dialog, act)
        Dim result As DialogResult
        Using dialog
            result = dialog.ShowDialog()
        End Using
        If _failure IsNot Nothing Then Throw New Exception("Failed inside the dialog", _failure)
        Return result
    End Function

    Private Shared Function Find(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        Find(Of Button)(f, name).PerformClick()
    End Sub

    <Fact>
    Public Sub ANewVisitIsSavedIntoTheChild()
        Dim c As Child = NewChild()
        Dim dialog As New IAVisitDialog(c, Nothing)
        Assert.Equal(DialogResult.OK, ShowModal(dialog, Sub(f)
                                                           Find(Of DateTimePicker)(f, "dtpDateOfVisit").Value = New Date(2023, 1, 10)
                                                           Find(Of Controls.NumericUpDownX)(f, "nudWeight").Value = 9.1D
                                                           Find(Of Controls.NumericUpDownX)(f, "nudLength").Value = 75D
                                                           ' 75 cm measured standing before 2 years counts as 75.7 cm.
                                                           Assert.Equal((15.9D).ToString(), Find(Of Label)(f, "lblBMI").Text)
                                                           Click(f, "btnSave")
                                                       End Sub))
        c.AddVisit(dialog.CurrentVisit)
        c.ApplyDataChanges()

        Dim v As Visit = Child.GetAllChildren().SmartFind("ChildID", c.ChildID).Visits.Single()
        Assert.Equal(New Object() {New Date(2023, 1, 10), 9.1D, 75D, False}, New Object() {v.Date, v.Weight, v.Height, v.IsRecumbent})
    End Sub

    <Fact>
    Public Sub ASecondVisitOnTheSameDateIsRefused()
        Dim c As Child = NewChild(New Date(2023, 1, 10))
        Dim message As Object = Nothing
        Assert.Equal(DialogResult.Cancel, ShowModal(New IAVisitDialog(c, Nothing), Sub(f)
                                                                                    Find(Of DateTimePicker)(f, "dtpDateOfVisit").Value = New Date(2023, 1, 10, 8, 30, 0)
                                                                                    ' The box shows its text from a field of its own.
                                                                                    WhenShown(Function(box) box.GetType().Name = "MessageBoxForm",
                                                                                              Sub(box) message = box.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance) _
                                                                                                  .Select(Function(fi) fi.GetValue(box)).OfType(Of String)().ToArray())
                                                                                    Click(f, "btnSave")
                                                                                End Sub))
        Assert.Contains(Resources.Texts.IAVisitDialog_MsgDateExists, CType(message, String()))
        Assert.Equal(1, c.Visits.Count)
    End Sub

    <Fact>
    Public Sub AnExistingVisitEditedKeepsItsDate()
        Dim c As Child = NewChild(New Date(2023, 1, 10))
        c.ApplyDataChanges()
        Dim v As Visit = c.Visits(0)
        Assert.Equal(DialogResult.OK, ShowModal(New IAVisitDialog(c, v), Sub(f)
                                                                             Dim dtp As DateTimePicker = Find(Of DateTimePicker)(f, "dtpDateOfVisit")
                                                                             Assert.False(dtp.Enabled)
                                                                             dtp.Value = New Date(2023, 2, 1)
                                                                             Find(Of Controls.NumericUpDownX)(f, "nudWeight").Value = 9.4D
                                                                             Click(f, "btnSave")
                                                                         End Sub))
        Assert.Equal(New Object() {New Date(2023, 1, 10), 9.4D, BaseBusinessObject.DataState.Modified}, New Object() {v.Date, v.Weight, v.State})
    End Sub

    <Fact>
    Public Sub TheChartGetsEveryVisitInDateOrderWithTheCurrentOneMarked()
        Dim c As Child = NewChild(New Date(2023, 1, 1), New Date(2023, 3, 1), New Date(2023, 5, 1))
        Dim days As Integer() = Nothing, index As Integer = -1
        ShowModal(New IAVisitDialog(c, Nothing), Sub(f)
                                                     Find(Of DateTimePicker)(f, "dtpDateOfVisit").Value = New Date(2023, 4, 1)
                                                     WhenShown(Function(g) TypeOf g Is GraphDialog,
                                                               Sub(g)
                                                                   Dim field = Function(name As String) GetType(GraphDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(g)
                                                                   days = CType(field("_anthroResults"), AnthropometricResult()).Select(Function(r) r.AgeInDays).ToArray()
                                                                   index = CInt(field("_currentResultIndex"))
                                                               End Sub)
                                                     Find(Of ToolStrip)(f, "toolStrip1").Items("tsbMMGraph").PerformClick()
                                                 End Sub)
        Assert.Equal({365, 424, 455, 485}, days)
        Assert.Equal(2, index)
    End Sub

    <Fact>
    Public Sub TheOptionsDialogWritesIAAutoIDAndSavesIt()
        ShowModal(New IAOptionsDialog(), Sub(f)
                                             Assert.True(Find(Of RadioButton)(f, "rbAutoID").Checked)
                                             Find(Of RadioButton)(f, "rbManualID").Checked = True
                                             Click(f, "btnOK")
                                         End Sub)
        Assert.False(Program.AppSettings.IAAutoID)
        Assert.False(Config.Load().IAAutoID)
    End Sub

End Class
