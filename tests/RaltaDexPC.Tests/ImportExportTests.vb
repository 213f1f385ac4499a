Imports System.Data
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports RaltaDex.BLL
Imports RaltaDex.BLL.Core
Imports RaltaDex.BLL.Core.Data
Imports RaltaDex.BLL.Tools.ImportExport
Imports RaltaDex.PC.Forms

''' <summary>
''' Survey imports and exports as NSMain makes them. Its handlers open file dialogs, so the tests make the
''' same calls: the parser of the extension, the mapping dialog's pre-selected Mappings, then the Survey calls.
''' </summary>
Public Class ImportExportTests
    Inherits DatabaseTest

    ' The flat files: CLUSTER, SEX, AGE, WEIGHT, HEIGHT map onto record fields, VILLAGE becomes an additional
    ' variable. The third row is written as deleted in .rec and .dbf and left out of .txt and .csv.
    Private Shared ReadOnly _columns As String() = {"CLUSTER", "SEX", "AGE", "WEIGHT", "HEIGHT", "VILLAGE"}
    ''' <summary>
    ''' Widths of the fixed-width records written to .rec and .dbf: 2 + 1 + 5 + 5 + 6 + 70 = 89
    ''' characters per row.
    ''' </summary>
    Private Shared ReadOnly _widths As Integer() = {2, 1, 5, 5, 6, 70}
    ''' <summary>
    ''' SEX is coded both as letters and as a number; the second row's "2" is read as Female, as
    ''' asserted below.
    ''' </summary>
    Private Shared ReadOnly _rows As String()() = {
        New String() {"1", "m", "24.5", "11.2", "85.3", "North"},
        New String() {"2", "2", "40", "14.8", "98.1", "South"},
        New String() {"3", "f", "30", "12", "90", "Deleted"}}
    ''' <summary>
    ''' A fresh directory per test instance, removed with its files in Dispose.
    ''' </summary>
    Private ReadOnly _dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    <Theory>
    <InlineData(".txt")>
    <InlineData(".csv")>
    <InlineData(".rec")>
    <InlineData(".dbf")>
    Public Sub FlatFileImportsThroughTheMappingDialog(ByVal ext As String)
        Dim fileName As String = Path.Combine(_dir, "survey" & ext)
        Select Case ext
            Case ".txt", ".csv"
                ' A header line plus the first two rows, joined by a tab for .txt and by a
                ' semicolon for .csv.
                File.WriteAllLines(fileName, {_columns}.Concat(_rows.Take(2)).Select(Function(line) String.Join(If(ext = ".txt", vbTab, ";"), line)))
            Case ".rec"
                ' A first line with the column count, then one descriptor per column giving its
                ' name padded to 10, its 1-based number and its width.
                Dim lines As New List(Of String) From {_columns.Length & " 1"}
                lines.AddRange(_columns.Select(Function(c, i) String.Format("{0,-10} 1 {1} 30 12 {1} 1 {2} 30 {0}", c, i + 1, _widths(i))))
                For Each row As String() In _rows
                    ' Each 89-character record is split over two lines of 78 and 11 characters,
                    ' each closed by the row's end character.
                    Dim record As String = Padded(row)
                    Dim ending As String = If(row Is _rows(2), "?", "!")
                    lines.Add(record.Substring(0, 78) & ending)
                    lines.Add(record.Substring(78) & ending)
                Next
                File.WriteAllLines(fileName, lines)
            Case Else
                ' A dBASE file built byte by byte: a 32-byte header (4 + 4 + 2 + 2 + 20 bytes), 32
                ' bytes per column (11 + 1 + 4 + 2 + 14) and a 0x0D terminator.
                Using w As New BinaryWriter(File.Create(fileName))
                    w.Write(New Byte() {3, 120, 1, 1})
                    w.Write(_rows.Length)
                    ' Header length 33 + 32 × 6 = 225, covering the fixed header, the column
                    ' descriptors and the terminator byte.
                    w.Write(CShort(33 + 32 * _columns.Length))
                    ' Record length 1 + 89 = 90: the one flag character written first on each row
                    ' plus the padded values.
                    w.Write(CShort(1 + _widths.Sum()))
                    w.Write(New Byte(19) {})
                    For i As Integer = 0 To _columns.Length - 1
                        ' The name is NUL-padded to 11 bytes, then followed by the type character.
                        w.Write(Encoding.ASCII.GetBytes(_columns(i).PadRight(11, ChrW(0)) & "C"))
                        w.Write(0)
                        w.Write(New Byte() {CByte(_widths(i)), 0})
                        w.Write(New Byte(13) {})
                    Next
                    w.Write(CByte(&HD))
                    For Each row As String() In _rows
                        ' The third row is flagged with an asterisk, the others with a space.
                        w.Write(Encoding.ASCII.GetBytes(If(row Is _rows(2), "*", " ") & Padded(row)))
                    Next
                    w.Write(CByte(&H1A))
                End Using
        End Select

        Dim errors As ImportFieldError() = Nothing
        ' Each format goes through the same import path as NSMain's and must give the same survey.
        Dim s As Survey = ImportFlat(fileName, errors)
        Assert.Empty(errors)
        Assert.Equal(BaseBusinessObject.DataState.Created, s.State)
        ' Only VILLAGE has no record field to map to, so it alone becomes an additional variable.
        Assert.Equal({"VILLAGE"}, s.AdditionalDataDef.Select(Function(d) d.Name))
        ' The deleted third row does not come through.
        Assert.Equal(2, s.Records.Count)
        Dim r As Record = s.Records(1)
        Assert.Equal(New Object() {2, Gender.Female, 40D, 14.8D, 98.1D, "South"}, {r.Cluster, r.Sex, r.Age, r.Weight, r.Height, r.AdditionalData.Variables(0).Value})
        ' Expected scores are computed directly from the second row's values, with its 40 months
        ' turned into days.
        Dim expected As AnthropometricResult = AnthroComputation.GetAnthroResult(AnthroComputation.MonthsToDays(40D), Gender.Female, 14.8D, 98.1D, False, False)
        For Each ind As Indicator In [Enum].GetValues(GetType(Indicator))
            ' Every indicator must have a real score, not NA, before the two are compared.
            Assert.NotEqual(AnthroComputation.NA, r.AnthroResult.GetZScore(ind))
            Assert.Equal(expected.GetZScore(ind), r.AnthroResult.GetZScore(ind))
        Next
    End Sub

    <Fact>
    Public Sub XmlExportOfTwoSurveysImportsBackTheSame()
        Dim surveys As New BaseDataList(Of Survey)()
        For i As Integer = 1 To 2
            Dim s As Survey = NewSurvey()
            s.Name = "Survey " & i
            s.Notes = "Two teams"
            ' Age groups differ per survey, {0, 6, 24, 61} and {0, 12, 24, 61}, so a mixed-up
            ' survey order would show.
            s.Options.AgeGroups = {0, 6 * i, 24, 61}
            s.Options.UseAutoIDTeam = True
            ' Visits is appended after Village, so it is variable 1 in each record.
            s.AdditionalDataDef = s.AdditionalDataDef.Concat({New VariableDescriptor With {.Name = "Visits", .DataType = VariableType.Number}}).ToList()
            s.Records(0).Cluster = i
            s.Records(0).AdditionalData.Variables(1).Value = 3D
            ' A second record with no height set.
            s.Records.Add(New Record(s) With {.Sex = Gender.Female, .Age = 30D, .Weight = 11D, .FirstName = "Ana", .IsRecumbent = True, .WeightingFactor = 1.5D})
            surveys.Add(s)
        Next
        Dim fileName As String = Path.Combine(_dir, "surveys.xml")
        Survey.ExportSurveysToXML(surveys, fileName, True)

        Dim imported As BaseDataList(Of Survey) = Survey.ImportSurveysFromXML(fileName)
        Assert.Equal(2, imported.Count)
        For i As Integer = 0 To 1
            Dim a As Survey = surveys(i), b As Survey = imported(i)
            Assert.Equal(BaseBusinessObject.DataState.Created, b.State)
            ' Options are compared through their XML form.
            Assert.Equal({a.Name, a.Notes, a.Options.GetXML()}, {b.Name, b.Notes, b.Options.GetXML()})
            Assert.Equal(a.AdditionalDataDef.Select(Function(d) d.Name & d.DataType.ToString()), b.AdditionalDataDef.Select(Function(d) d.Name & d.DataType.ToString()))
            ' Every record field, additional value and z-score, as the delimited export writes them.
            Assert.Equal(DelimitedText(a), DelimitedText(b))
            ' NSMain then stores each survey.
            b.ApplyDataChanges()
            ' Storing an imported survey leaves it Unchanged.
            Assert.Equal(BaseBusinessObject.DataState.Unchanged, b.State)
        Next
    End Sub

    <Fact>
    Public Sub DelimitedExportWritesHeaderAndRowsThatImportBack()
        Dim s As Survey = NewSurvey()
        Dim fileName As String = Path.Combine(_dir, "survey.csv")
        Survey.ExportSurveyToDelimitedFile(s, fileName, ";"c, True)

        Dim lines As String() = File.ReadAllLines(fileName)
        ' One header line and the single record.
        Assert.Equal(2, lines.Length)
        Assert.Equal("Date;Cluster;Team;DisplayID;Household;WeightingFactor;FirstName;LastName;Sex;DateOfBirth;DateOfBirthIsApprox;Age;" _
            & "Weight;Height;IsRecumbent;HasOedema;Notes;Village;WAZ;HAZ;BAZ", lines(0))
        Dim r As Record = s.Records(0)
        Dim z As String() = [Enum].GetValues(GetType(Indicator)).Cast(Of Indicator)() _
            .Select(Function(ind) AnthroComputation.Round(r.AnthroResult.GetZScore(ind), 2).ToString(CultureInfo.InvariantCulture)).ToArray()
        ' Fields never set are empty; "a;b" is quoted because it holds the delimiter, North "East"
        ' is quoted with its inner quotes doubled, and dates come out as yyyy-MM-dd.
        Assert.Equal("2020-03-05;;;7;;1;;;Male;2018-01-20;False;;12.3;88.4;False;False;""a;b"";""North """"East"""""";" & String.Join(";", z), lines(1))

        Dim errors As ImportFieldError() = Nothing
        ' The .csv extension sends the file back through the semicolon parser.
        Dim back As Record = ImportFlat(fileName, errors).Records(0)
        Assert.Equal(New Object() {r.Date, r.DisplayID, r.Sex, r.DateOfBirth, r.Weight, r.Height, r.HasOedema, r.Notes, "North ""East"""},
                     {back.Date, back.DisplayID, back.Sex, back.DateOfBirth, back.Weight, back.Height, back.HasOedema, back.Notes, back.AdditionalData.Variables(0).Value})
        ' The first z-score column comes back as the second additional variable, holding the
        ' rounded text as written.
        Assert.Equal(z(0), CStr(back.AdditionalData.Variables(1).Value))
    End Sub

    ' NSMain's flat-file import: the parser of the extension, the mapping dialog's Mappings, the new survey.
    Private Shared Function ImportFlat(ByVal fileName As String, ByRef errors As ImportFieldError()) As Survey
        Dim data As DataTable
        ' The parser is chosen by extension, as NSMain does; anything other than .txt, .csv or
        ' .rec is read as dBASE.
        Select Case Path.GetExtension(fileName)
            Case ".txt" : data = Delimited.ParseFile(fileName, ControlChars.Tab, True)
            Case ".csv" : data = Delimited.ParseFile(fileName, ";"c, True)
            Case ".rec" : data = External.ParseRECFile(fileName)
            Case Else : data = External.ParseDBFFile(fileName)
        End Select
        Dim larger As Boolean = False
        ' The mapping dialog is built from the column names but never shown; its Mappings are
        ' taken as pre-selected.
        Using dialog As New NSImportDialog(data.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToList())
            Dim s As Survey = Survey.CreateSurveyFromExternalData(data, dialog.Mappings, errors, larger)
            ' The larger flag must stay False for these files.
            Assert.False(larger)
            Return s
        End Using
    End Function

    ' A new survey with a text variable and one record.
    Private Shared Function NewSurvey() As Survey
        Dim s As New Survey(Nothing)
        s.AdditionalDataDef = New List(Of VariableDescriptor) From {New VariableDescriptor With {.Name = "Village", .DataType = VariableType.Text}}
        Dim r As New Record(s) With {.Date = #3/5/2020#, .DateOfBirth = #1/20/2018#, .Sex = Gender.Male, .Weight = 12.3D, .Height = 88.4D,
            .HasOedema = False, .DisplayID = 7, .Notes = "a;b"}
        r.AdditionalData.Variables(0).Value = "North ""East"""
        s.Records.Add(r)
        Return s
    End Function

    Private Shared Function Padded(ByVal row As String()) As String
        ' Each value is right-padded to its column width, e.g. "24.5" becomes "24.5 " in the
        ' five-wide AGE column.
        Return String.Concat(row.Select(Function(v, i) v.PadRight(_widths(i))))
    End Function

    Public Overrides Sub Dispose()
        ' The base first closes the database connection and deletes its file, then the directory
        ' is removed.
        MyBase.Dispose()
        Directory.Delete(_dir, True)
    End Sub

    Private Function DelimitedText(ByVal s As Survey) As String
        Dim fileName As String = Path.Combine(_dir, "compare.txt")
        ' Both surveys go through the same file, overwritten each time, and are compared as
        ' exported text.
        Survey.ExportSurveyToDelimitedFile(s, fileName, ControlChars.Tab, True)
        Return File.ReadAllText(fileName)
    End Function

End Class
