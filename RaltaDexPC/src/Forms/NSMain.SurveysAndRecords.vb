Imports RaltaDex.BLL
Imports RaltaDex.BLL.Core
Imports RaltaDex.BLL.Core.Data
Imports RaltaDex.BLL.Tools

Namespace Forms
    ''' <summary>
    ''' The survey list, the open survey, and the records grid of the survey window.
    ''' </summary>
    Partial Public Class NSMain

#Region "Survey list and open survey"

        ''' <summary>
        ''' Offers to save the open survey's changes; Cancel means the caller stops. Answering No
        ''' drops the changes of a stored survey, so it shows its stored values when opened again.
        ''' </summary>
        Private Function AskForSave() As DialogResult
            If Me._currentSurvey Is Nothing OrElse Me._currentSurvey.State = BaseBusinessObject.DataState.Unchanged Then
                Return DialogResult.No
            End If
            Dim answer As DialogResult = MessageBox.Show(Resources.Texts.NSMain_SaveSurvey, Application.ProductName, _
              MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If answer = DialogResult.Yes Then
                Me.SaveCurrentSurvey()
                ' A survey that could not be saved (no name, database error) keeps the user here.
                If Me._currentSurvey.State <> BaseBusinessObject.DataState.Unchanged Then
                    Return DialogResult.Cancel
                End If
            ElseIf answer = DialogResult.No AndAlso Me._currentSurvey.State <> BaseBusinessObject.DataState.Created Then
                Me._currentSurvey.DiscardDataChanges()
                ' Some callers keep the survey open: the panel shows the stored values again.
                Me.OpenSurvey(Me._currentSurvey)
            End If
            Return answer
        End Function

        ''' <summary>
        ''' Fills the list with the active or the archived surveys, in the order of _surveys.
        ''' </summary>
        Private Sub LoadSurveyList(ByVal archived As Boolean)
            Me._isArchive = archived
            Me._surveys = New BaseDataList(Of Survey)()
            Me.lblSurveyList.Text = If(archived, Resources.Texts.NSMain_ArchivedSurveys, Resources.Texts.NSMain_Surveys)
            Me.clbSurveys.Items.Clear()
            ' The handlers map the list's indices onto _surveys, so the list keeps its order. The
            ' open survey keeps its object, which the archive handler looks for with Equals.
            For Each s As Survey In Survey.GetAllSurveys(archived)
                If Me._currentSurvey IsNot Nothing AndAlso s.SurveyID = Me._currentSurvey.SurveyID Then
                    s = Me._currentSurvey
                End If
                Me._surveys.Add(s)
                Me.clbSurveys.Items.Add(s.Name)
            Next
            Me.RefreshUI()
        End Sub

        ''' <summary>
        ''' Shows the survey in the right panel for editing.
        ''' </summary>
        Private Sub OpenSurvey(ByVal survey As Survey)
            Me.ResetRightPanel()
            Me.DisableSurveyUI(False)
            Me._currentSurvey = survey
            ' Filling the text boxes must not write back into the survey.
            Me._suspendEvents = True
            Me.txtSurveyName.Text = survey.Name
            Me.txtSurveyNotes.Text = Utils.NullableStringToText(survey.Notes)
            Me._suspendEvents = False
            Me.lblSurveyTitle.Text = String.Format("{0}: {1}", Resources.Texts.NSMain_SurveyTitle, survey.Name)
            Me._sortedColumn = -1
            Me.BindRecordsToGrid()
        End Sub

        ''' <summary>
        ''' Stores the open survey and its records; the survey needs a name.
        ''' </summary>
        Private Sub SaveCurrentSurvey()
            If Me._currentSurvey.Name Is Nothing OrElse Me._currentSurvey.Name.Trim.Length = 0 Then
                Utils.ShowErrorBox(Resources.Texts.NSMain_NameMandatory)
                Exit Sub
            End If
            Try
                Me._currentSurvey.ApplyDataChanges()
            Catch ex As Exception
                Utils.ShowErrorBox(Resources.Texts._Msg_SaveError)
                XMLLog.Log(DateTime.Now, XMLLog.LogLevel.Error, String.Format("{0}" & vbNewLine & vbNewLine & "Stack trace: {1}", ex.Message, ex.StackTrace))
                Exit Sub
            End Try
            Me.lblSurveyTitle.Text = String.Format("{0}: {1}", Resources.Texts.NSMain_SurveyTitle, Me._currentSurvey.Name)
            ' A new or renamed survey shows in the list.
            Me.LoadSurveyList(Me._isArchive)
        End Sub

        ''' <summary>
        ''' Shows the buttons of the list being viewed (active or archived surveys), enables the
        ''' record buttons when a record is selected and writes the record count.
        ''' </summary>
        Private Sub RefreshUI()
            Me.tsbSurveyNew.Visible = Not Me._isArchive
            Me.tsbSurveyOpen.Visible = Not Me._isArchive
            Me.tsbSurveyArchive.Visible = Not Me._isArchive
            Me.tsbSurveyViewArchive.Visible = Not Me._isArchive
            Me.tsbSurveyImport.Visible = Not Me._isArchive
            Me.tsbSurveyArchiveExit.Visible = Me._isArchive
            Me.tsbSurveyRestore.Visible = Me._isArchive
            Me.miSurveyNew.Enabled = Not Me._isArchive
            Me.miSurveyArchive.Enabled = Not Me._isArchive
            Me.miViewArchive.Enabled = Not Me._isArchive
            Me.miSurveyImport.Enabled = Not Me._isArchive
            Me.tsbRecordsOpen.Enabled = Me._currentRecord IsNot Nothing
            Me.tsbRecordsDelete.Enabled = Me._currentRecord IsNot Nothing
            Me.tslNbRecords.Text = If(Me._currentSurvey Is Nothing, String.Empty, _
              String.Format(Resources.Texts.NSMain_LabelNbRecords, Me.dgvRecords.RowCount))
        End Sub

        ''' <summary>
        ''' Closes the open survey: empty fields, no records, no additional-data columns.
        ''' </summary>
        Private Sub ResetRightPanel()
            ' Emptied first: the grid enters another row while its rows go, and that row's record is
            ' shown until _currentRecord is cleared below.
            Me.dgvRecords.RowCount = 0
            Me._currentSurvey = Nothing
            Me._currentRecord = Nothing
            Me._suspendEvents = True
            Me.txtSurveyName.Text = String.Empty
            Me.txtSurveyNotes.Text = String.Empty
            Me._suspendEvents = False
            Me.lblSurveyTitle.Text = Resources.Texts.NSMain_SurveyTitleNone
            Me._records = New List(Of Record)
            While Me.dgvRecords.Columns.Count > _INITIALCOLUMNCOUNT
                Me.dgvRecords.Columns.RemoveAt(_INITIALCOLUMNCOUNT)
            End While
            Me.tsbFilterBack.Visible = False
            Me.tabNutriSurvey.SelectedTab = Me.tabData
            Me.UpdateIndicators()
            Me.RefreshUI()
        End Sub

        ''' <summary>
        ''' True disables survey editing.
        ''' </summary>
        Private Sub DisableSurveyUI(ByVal disable As Boolean)
            Me.pnlData.Enabled = Not disable
            Me.tabNutriSurvey.Enabled = Not disable
            Me.selectedChildToolStripMenuItem.Enabled = Not disable
        End Sub

        ''' <summary>
        ''' Shows the selected record's results in the indicator panel.
        ''' </summary>
        Private Sub UpdateIndicators()
            If Me._currentRecord Is Nothing Then
                Me.indicatorDisplayPanel.Clear()
            Else
                Me.indicatorDisplayPanel.DisplayResult(Me._currentRecord.AnthroResult)
            End If
        End Sub

#End Region

#Region "Records"

        ''' <summary>
        ''' The records the grid shows, in the grid's order: all of the survey's records, or those
        ''' the filter kept.
        ''' </summary>
        Private _records As New List(Of Record)

        ''' <summary>
        ''' Shows all the records of the open survey, with one column per additional variable after
        ''' the fixed columns.
        ''' </summary>
        Private Sub BindRecordsToGrid()
            Me._currentRecord = Nothing
            Me.dgvRecords.RowCount = 0
            While Me.dgvRecords.Columns.Count > _INITIALCOLUMNCOUNT
                Me.dgvRecords.Columns.RemoveAt(_INITIALCOLUMNCOUNT)
            End While
            Me._addDataStructure.Clear()
            For Each descriptor As VariableDescriptor In Me._currentSurvey.AdditionalDataDef
                Me._addDataStructure.Add(descriptor.Name, descriptor)
                Dim column As New DataGridViewTextBoxColumn()
                column.Name = descriptor.Name
                column.HeaderText = descriptor.Name
                Me.dgvRecords.Columns.Add(column)
            Next
            ' The grid is in virtual mode: sorting is done on _records.
            For Each column As DataGridViewColumn In Me.dgvRecords.Columns
                column.SortMode = DataGridViewColumnSortMode.Programmatic
            Next
            If Me._sortedColumn >= Me.dgvRecords.Columns.Count Then
                Me._sortedColumn = -1
            End If
            Me._records = New List(Of Record)(Me._currentSurvey.Records)
            Me.SortRecords(Me._records.Count)
            Me.tsbFilterBack.Visible = False
            Me.dgvRecords.RowCount = Me._records.Count
            Me.UpdateIndicators()
            Me.RefreshUI()
        End Sub

        ''' <summary>
        ''' The value of a record in a grid column: dates, numbers, Booleans and texts as they are
        ''' sorted and filtered; Nothing when there is none.
        ''' </summary>
        Private Function GetRecordValue(ByVal r As Record, ByVal columnIndex As Integer) As Object
            Dim column As DataGridViewColumn = Me.dgvRecords.Columns(columnIndex)
            If columnIndex >= _INITIALCOLUMNCOUNT Then
                Dim descriptor As VariableDescriptor = Me._addDataStructure(column.Name)
                Return r.AdditionalData.Variables.Find(Function(v) v.Descriptor.Name = descriptor.Name).Value
            End If
            Dim result As AnthropometricResult = r.AnthroResult
            If column Is Me.colSurveyDate Then Return r.Date
            If column Is Me.colCluster Then Return r.Cluster
            If column Is Me.colTeam Then Return r.Team
            If column Is Me.colID Then Return r.DisplayID
            If column Is Me.colHousehold Then Return r.Household
            If column Is Me.colSex Then
                Return If(r.Sex = Gender.Male, Resources.Texts._Value_GenderMale, Resources.Texts._Value_GenderFemale)
            End If
            If column Is Me.colBirthDate Then Return r.DateOfBirth
            If column Is Me.colMonths Then Return r.Age
            If column Is Me.colAgeMonths Then
                Return If(result.AgeInMonths = AnthroComputation.NA, Nothing, CObj(Round1(result.AgeInMonths)))
            End If
            If column Is Me.colWeight Then Return r.Weight
            If column Is Me.colOedema Then Return r.HasOedema
            If column Is Me.colMeasure Then
                Return If(r.IsRecumbent, Resources.Texts._Label_Length, Resources.Texts._Label_Height)
            End If
            If column Is Me.colHeight Then Return r.Height
            If column Is Me.colFlag Then
                ' The headers of the z-scores outside the survey options' bounds.
                Dim flags As New List(Of String)
                If r.IsFlagged(Indicator.WeightForAge) Then flags.Add(Me.colWAZ.HeaderText)
                If r.IsFlagged(Indicator.HeightForAge) Then flags.Add(Me.colHAZ.HeaderText)
                If r.IsFlagged(Indicator.BMIForAge) Then flags.Add(Me.colBAZ.HeaderText)
                Return If(flags.Count = 0, Nothing, String.Join(" ", flags))
            End If
            If column Is Me.colWtFactor Then Return r.WeightingFactor
            If column Is Me.colEDOB Then
                Return If(r.DateOfBirth Is Nothing, Nothing, CObj(r.DateOfBirthIsApprox))
            End If
            Dim z As Decimal = result.GetZScore(If(column Is Me.colWAZ, Indicator.WeightForAge, _
              If(column Is Me.colHAZ, Indicator.HeightForAge, Indicator.BMIForAge)))
            Return If(z = AnthroComputation.NA, Nothing, CObj(AnthroComputation.Round(z, 2)))
        End Function

        Private Sub dgvRecords_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs)
            Dim value As Object = Me.GetRecordValue(Me._records(e.RowIndex), e.ColumnIndex)
            If TypeOf value Is Date Then
                e.Value = CDate(value).ToShortDateString()
            ElseIf TypeOf value Is Boolean Then
                e.Value = If(CBool(value), Resources.Texts._Value_Yes, Resources.Texts._Value_No)
            Else
                e.Value = value
            End If
        End Sub

        ''' <summary>
        ''' Orders the first count records of _records (those shown) by the sorted column; a
        ''' record without a value comes first.
        ''' </summary>
        Private Sub SortRecords(ByVal count As Integer)
            If Me._sortedColumn < 0 Then
                Exit Sub
            End If
            Me._records.Sort(0, count, Comparer(Of Record).Create(Function(a As Record, b As Record)
                                 Dim x As Object = Me.GetRecordValue(a, Me._sortedColumn)
                                 Dim y As Object = Me.GetRecordValue(b, Me._sortedColumn)
                                 Dim order As Integer
                                 If x Is Nothing OrElse y Is Nothing Then
                                     order = If(x Is Nothing, If(y Is Nothing, 0, -1), 1)
                                 Else
                                     order = Collections.Comparer.Default.Compare(x, y)
                                 End If
                                 Return If(Me._sortOrder = SortOrder.Descending, -order, order)
                             End Function))
            Me.dgvRecords.Columns(Me._sortedColumn).HeaderCell.SortGlyphDirection = Me._sortOrder
        End Sub

        ''' <summary>
        ''' Sorts by the clicked column; a second click reverses the order.
        ''' </summary>
        Private Sub dgvRecords_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
            If Me._sortedColumn >= 0 Then
                Me.dgvRecords.Columns(Me._sortedColumn).HeaderCell.SortGlyphDirection = SortOrder.None
            End If
            Me._sortOrder = If(Me._sortedColumn = e.ColumnIndex AndAlso Me._sortOrder = SortOrder.Ascending, _
              SortOrder.Descending, SortOrder.Ascending)
            Me._sortedColumn = e.ColumnIndex
            Me.SortRecords(Me.dgvRecords.RowCount)
            Me.dgvRecords.Invalidate()
            ' The selected row now shows another record.
            If Me.dgvRecords.CurrentRow IsNot Nothing Then
                Me._currentRecord = Me._records(Me.dgvRecords.CurrentRow.Index)
                Me.UpdateIndicators()
            End If
        End Sub

        Private Sub dgvRecords_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            Me._currentRecord = Me._records(e.RowIndex)
            Me.UpdateIndicators()
            Me.RefreshUI()
        End Sub

        Private Sub tsbRecordsNew_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim dialog As New NSRecordDialog(Me._currentSurvey)
            If dialog.ShowDialog(Me) = DialogResult.OK Then
                Me._currentSurvey.Records.Add(dialog.EditedRecord)
                Me._currentSurvey.SetModified()
                Me.BindRecordsToGrid()
            End If
        End Sub

        ''' <summary>
        ''' Opens the selected record; also called on a double click in the grid.
        ''' </summary>
        Private Sub tsbRecordsOpen_Click(ByVal sender As Object, ByVal e As EventArgs)
            If Me._currentRecord Is Nothing Then
                Exit Sub
            End If
            Dim dialog As New NSRecordDialog(Me._currentSurvey, Me._currentRecord)
            If dialog.ShowDialog(Me) = DialogResult.OK Then
                Me._currentSurvey.SetModified()
                Me.dgvRecords.Invalidate()
                Me.UpdateIndicators()
            End If
        End Sub

        ''' <summary>
        ''' Deletes the selected records, after confirmation; Save stores the deletion.
        ''' </summary>
        Private Sub tsbRecordsDelete_Click(ByVal sender As Object, ByVal e As EventArgs)
            If Utils.ShowQuestionBox(Resources.Texts.NSMain_DeleteRecords) = DialogResult.Yes Then
                Dim selected As New List(Of Record)
                For Each row As DataGridViewRow In Me.dgvRecords.SelectedRows
                    selected.Add(Me._records(row.Index))
                Next
                For Each r As Record In selected
                    Me._currentSurvey.Records.RemoveWithDelete(r)
                Next
                Me._currentSurvey.SetModified()
                Me.BindRecordsToGrid()
            End If
        End Sub

        ''' <summary>
        ''' Keeps the shown records whose value in the chosen column lies in the range typed; a
        ''' blank bound leaves that side open. Records without a value are left out.
        ''' </summary>
        Private Sub tsbRecordsFilter_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim headers As New List(Of String)
            For Each column As DataGridViewColumn In Me.dgvRecords.Columns
                headers.Add(column.HeaderText)
            Next
            Dim dialog As New NSFilterDialog(headers)
            If dialog.ShowDialog(Me) <> DialogResult.OK Then
                Exit Sub
            End If
            Dim kept As New List(Of Record)
            Try
                For Each r As Record In Me._records.GetRange(0, Me.dgvRecords.RowCount)
                    Dim value As Object = Me.GetRecordValue(r, dialog.ColumnIndex)
                    If value IsNot Nothing _
                      AndAlso (dialog.RangeFrom.Trim.Length = 0 OrElse Collections.Comparer.Default.Compare(value, Convert.ChangeType(dialog.RangeFrom, value.GetType())) >= 0) _
                      AndAlso (dialog.RangeTo.Trim.Length = 0 OrElse Collections.Comparer.Default.Compare(value, Convert.ChangeType(dialog.RangeTo, value.GetType())) <= 0) Then
                        kept.Add(r)
                    End If
                Next
            Catch
                ' A bound that is no value of the column's kind, such as a word for a number.
                Utils.ShowErrorBox(Resources.Texts.NSMain_FilterFailure)
                Exit Sub
            End Try
            Me._currentRecord = Nothing
            ' The kept records come first and are the ones shown; the others follow, so the grid
            ' can still be refilled with all the survey's records, as the options button does.
            Dim shown As Integer = kept.Count
            kept.AddRange(Me._records.Except(kept))
            Me._records = kept
            Me.dgvRecords.RowCount = 0
            Me.dgvRecords.RowCount = shown
            Me.tsbFilterBack.Visible = True
            Me.UpdateIndicators()
            Me.RefreshUI()
        End Sub

        ''' <summary>
        ''' Shows all the records again.
        ''' </summary>
        Private Sub tsbFilterBack_Click(ByVal sender As Object, ByVal e As EventArgs)
            Me.BindRecordsToGrid()
        End Sub

        Private Sub indicatorDisplayPanel_GraphButtonClickedW4A(ByVal sender As Object, ByVal e As EventArgs)
            Dim dialog As New GraphDialog(Me._currentSurvey, Me._currentRecord, Indicator.WeightForAge)
            dialog.ShowDialog()
        End Sub

        Private Sub indicatorDisplayPanel_GraphButtonClickedLH4A(ByVal sender As Object, ByVal e As EventArgs)
            Dim dialog As New GraphDialog(Me._currentSurvey, Me._currentRecord, Indicator.HeightForAge)
            dialog.ShowDialog()
        End Sub

        Private Sub indicatorDisplayPanel_GraphButtonClickedBMI4A(ByVal sender As Object, ByVal e As EventArgs)
            Dim dialog As New GraphDialog(Me._currentSurvey, Me._currentRecord, Indicator.BMIForAge)
            dialog.ShowDialog()
        End Sub

#End Region

    End Class
End Namespace
