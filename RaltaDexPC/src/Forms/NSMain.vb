#Region "Using directives"

Imports System.Math
Imports System.Data
Imports System.Drawing.Drawing2D
Imports System.Text
Imports RaltaDex.PC.Controls
Imports RaltaDex.PC.Forms.Start
Imports RaltaDex.BLL
Imports NPlot
Imports RaltaDex.BLL.Core
Imports RaltaDex.BLL.Core.Data
Imports RaltaDex.BLL.Tools
Imports RaltaDex.BLL.Tools.ImportExport

#End Region

Namespace Forms
	''' <summary>
	''' Main form of the nutritional survey program. Shows the list of surveys
	''' and displays the details of a selected survey.
	''' </summary>
	Partial Public Class NSMain
		Inherits FormX

#Region "Constants"

		''' <summary>
		''' Equals the number of fixed grid columns declared below, colSurveyDate through colEDOB.
		''' It must change if one of those is added or removed.
		''' </summary>
		Private Const _INITIALCOLUMNCOUNT As Integer = 19
		Private ReadOnly _AGESLICEDTOTALGROUPS() As Integer = {61, 120, 180, 228}
		''' <summary>
		''' Columns must line up with the second header row. The double tab leaves column 2 blank
		''' under age groups, so N sits over the blank third column and the indicator title starts
		''' at column 4, above the first percentage.
		''' </summary>
		Private Const _STDREPORT_HEADER1 As String = "##AGEGROUPS##" & vbTab & vbTab & "##N##" _
		 & vbTab & "##INDICATOR## (%)"
		''' <summary>
		''' Each cut-off percentage is followed by its confidence interval column, so data rows need
		''' two values per cut-off.
		''' </summary>
		Private Const _STDREPORT_HEADER2 As String = "##YEARS##" & vbTab & "##MONTHS##" & vbTab & vbTab _
		   & "% < -3##SD##" & vbTab & "##95CI##" _
		   & vbTab & "% < -2##SD##" & vbTab & "##95CI##" _
		   & vbTab & "% > +1##SD##" & vbTab & "##95CI##" _
		   & vbTab & "% > +2##SD##" & vbTab & "##95CI##" _
		   & vbTab & "% > +3##SD##" & vbTab & "##95CI##" _
		   & vbTab & "##MEAN##" & vbTab & "##SD##"
		'- for between surveys report
		Private Const _STDREPORT_HEADER2LIMITED As String = "##YEARS##" & vbTab & "##MONTHS##" & vbTab & vbTab _
		   & "% < -3##SD##" & vbTab & "##95CI##" & vbTab _
		   & "% < -2##SD##" & vbTab & "##95CI##" & vbTab _
		   & "##MEAN##" & vbTab & "##SD##"

		''' <summary>
		''' The empty columns after each indicator title line it up over its block in the second
		''' header row: W4A spans columns 4 to 7, H4A columns 8 to 11, and BMI4A starts at column
		''' 12. Adding a statistic to one row needs the same change in the other row and in
		''' _GDBREPORT_BLOCKLINE.
		''' </summary>
		Private Const _GDBREPORT_BLOCKHEADER1 As String = "##AGEGROUPS##" & vbTab & vbTab & "##N##" & vbTab _
			& "##W4A##** (%)" & vbTab & vbTab & vbTab & vbTab _
			& "##H4A## (%)" & vbTab & vbTab & vbTab & vbTab _
			& "##BMI4A##"
		''' <summary>
		''' This row has 18 columns and ends with a tab.
		''' </summary>
		Private Const _GDBREPORT_BLOCKHEADER2 As String = "##YEARS##" & vbTab & "##MONTHS##" & vbTab & vbTab _
		   & "% < -3##SD##" & vbTab _
		   & "% < -2##SD##" & vbTab _
		   & "##MEAN##" & vbTab & "##SD##" & vbTab _
		   & "% < -3##SD##" & vbTab _
		   & "% < -2##SD##" & vbTab _
		   & "##MEAN##" & vbTab & "##SD##" & vbTab _
		   & "% < -3##SD##" & vbTab _
		   & "% < -2##SD##" & vbTab _
		   & "% > +1##SD##" & vbTab _
		   & "% > +2##SD##" & vbTab _
		   & "% > +3##SD##" & vbTab _
		   & "##MEAN##" & vbTab & "##SD##" & vbTab

		''' <summary>
		''' Eighteen placeholders, {0} to {17}, match the 18 columns of _GDBREPORT_BLOCKHEADER2: 3
		''' age and N columns, 4 W4A, 4 H4A and 7 BMI4A. Every String.Format call on this line must
		''' pass 18 values. Each line ends with a tab and a newline.
		''' </summary>
		Private Const _GDBREPORT_BLOCKLINE As String = "{0}" & vbTab & "{1}" & vbTab & "{2}" & vbTab _
			& "{3}" & vbTab & "{4}" & vbTab & "{5}" & vbTab & "{6}" & vbTab _
			& "{7}" & vbTab & "{8}" & vbTab & "{9}" & vbTab & "{10}" & vbTab _
			& "{11}" & vbTab & "{12}" & vbTab & "{13}" & vbTab & "{14}" & vbTab _
			& "{15}" & vbTab & "{16}" & vbTab & "{17}" & vbTab & vbNewLine

		Private ReadOnly _GRAPHDEFAULTFONT As Font = New Font("Arial", 8)

#End Region ' Constants

#Region "Private field members"

		Private _surveys As BaseDataList(Of Survey)
		Private _currentSurvey As Survey
		Private _currentRecord As Record
		Private _importedData As DataTable
		Private _currentIndicator As Indicator
		Private _zScores As Decimal()
		Private _weights As Decimal()
		Private _normX As Double()
		Private _normY As Double()
		Private _zCellDefaultStyle As DataGridViewCellStyle
		Private _suspendEvents As Boolean
		Private _isArchive As Boolean
		Private _sortOrder As SortOrder
		Private _addDataStructure As New Dictionary(Of String, VariableDescriptor)

		''' <summary>
		''' Column by which the grid is currently sorted.
		''' </summary>
		Private _sortedColumn As Integer = -1 ' default value: no sorting

#End Region ' Private field members

#Region "Controls"

		Private components As System.ComponentModel.IContainer

		Private pnlLeft As System.Windows.Forms.Panel
		Private tsChildren As System.Windows.Forms.ToolStrip
		Private pnlRight As System.Windows.Forms.Panel
		Private pnlLeftContent As System.Windows.Forms.Panel
		Private pnlChildrenLabel As System.Windows.Forms.Panel
		Private lblSurveyList As System.Windows.Forms.Label
		Private clbSurveys As System.Windows.Forms.CheckedListBox
		Private tsbSurveyNew As System.Windows.Forms.ToolStripButton
		Private tsbSurveyDelete As System.Windows.Forms.ToolStripButton
		Private pnlBottomButtons As System.Windows.Forms.Panel
		Private btnDeselectAll As System.Windows.Forms.Button
		Private btnSelectAll As System.Windows.Forms.Button
		Private pnlData As System.Windows.Forms.Panel
		Private pnlSelectedChildLabel As System.Windows.Forms.Panel
		Private lblSurveyTitle As System.Windows.Forms.Label
		Private tsChild As System.Windows.Forms.ToolStrip
		Private tlsSurveySave As System.Windows.Forms.ToolStripButton
		Private tlsSurveyCancel As System.Windows.Forms.ToolStripButton
		Private lblFirstName As System.Windows.Forms.Label
		Private txtSurveyName As System.Windows.Forms.TextBox
		Private txtSurveyNotes As System.Windows.Forms.TextBox
		Private label9 As System.Windows.Forms.Label
		Private toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
		Private tsbSurveyArchive As System.Windows.Forms.ToolStripButton
		Private tsbSurveyViewArchive As System.Windows.Forms.ToolStripButton
		Private toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
		Private tsbSurveyImport As System.Windows.Forms.ToolStripButton
		Private tsbSurveyExport As System.Windows.Forms.ToolStripButton
		Private toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
		Private tlsSurveyOptions As System.Windows.Forms.ToolStripButton
		Private msMain As System.Windows.Forms.MenuStrip
		Private individualAssessmentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
		Private miSurveyNew As System.Windows.Forms.ToolStripMenuItem
		Private miDeleteSelected As System.Windows.Forms.ToolStripMenuItem
		Private miSurveyArchive As System.Windows.Forms.ToolStripMenuItem
		Private toolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
		Private miViewArchive As System.Windows.Forms.ToolStripMenuItem
		Private toolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
		Private miSurveyImport As System.Windows.Forms.ToolStripMenuItem
		Private miSurveyExport As System.Windows.Forms.ToolStripMenuItem
		Private toolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
		Private miClose As System.Windows.Forms.ToolStripMenuItem
		Private selectedChildToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
		Private helpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
		Private miSave As System.Windows.Forms.ToolStripMenuItem
		Private miCancel As System.Windows.Forms.ToolStripMenuItem
		Private toolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
		Private miCopyRecords As System.Windows.Forms.ToolStripMenuItem
		Private miHelp As System.Windows.Forms.ToolStripMenuItem
		Private miReport As System.Windows.Forms.ToolStripMenuItem
		Private miReportGlobal As System.Windows.Forms.ToolStripMenuItem
		Private tabNutriSurvey As System.Windows.Forms.TabControl
		Private tabData As System.Windows.Forms.TabPage
		Private dgvRecords As System.Windows.Forms.DataGridView
		Private pnlResults As System.Windows.Forms.Panel
		Private tsRecords As System.Windows.Forms.ToolStrip
		Private tsbRecordsNew As System.Windows.Forms.ToolStripButton
		Private tsbRecordsOpen As System.Windows.Forms.ToolStripButton
		Private tsbRecordsDelete As System.Windows.Forms.ToolStripButton
		Private toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
		Private tsbRecordsFilter As System.Windows.Forms.ToolStripButton
		Private tabpResults As System.Windows.Forms.TabPage
		Private tsResults As System.Windows.Forms.ToolStrip
		Private toolStripLabel3 As System.Windows.Forms.ToolStripLabel
		Private tsComboFilter As System.Windows.Forms.ToolStripComboBox
		Private toolStripLabel4 As System.Windows.Forms.ToolStripLabel
		Private tsComboIndicator As System.Windows.Forms.ToolStripComboBox
		Private toolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
		Private toolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
		Private tsbCopyToClipboard As System.Windows.Forms.ToolStripButton
		Private toolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
		Private miSurveyOptions As System.Windows.Forms.ToolStripMenuItem
		Private tsbExportExcel As System.Windows.Forms.ToolStripButton
		Private tsbCopyGraph As System.Windows.Forms.ToolStripButton
		Private openFileDialog As System.Windows.Forms.OpenFileDialog
		Private pnlGraph As System.Windows.Forms.Panel
		Private gSurface As NPlot.Windows.PlotSurface2D
		Private tsbSurveyArchiveExit As System.Windows.Forms.ToolStripButton
		Private tsbSurveyRestore As System.Windows.Forms.ToolStripButton
		Private tsbSurveyOpen As System.Windows.Forms.ToolStripButton
		Private indicatorDisplayPanel As RaltaDex.PC.Controls.IndicatorDisplayPanel
		Private tsbPrintGraph As System.Windows.Forms.ToolStripButton
		Private tsbFilterBack As System.Windows.Forms.ToolStripButton
		Private saveFileDialog As System.Windows.Forms.SaveFileDialog
		Private tslNbRecords As System.Windows.Forms.ToolStripLabel
		Private sfdReport As System.Windows.Forms.SaveFileDialog
		Private tsbAddData As System.Windows.Forms.ToolStripButton
		Private toolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
		Private miAdditionalData As System.Windows.Forms.ToolStripMenuItem
		Private colSurveyDate As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colCluster As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colTeam As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colID As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colHousehold As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colSex As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colBirthDate As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colMonths As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colAgeMonths As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colWeight As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colOedema As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colMeasure As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colHeight As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colWAZ As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colHAZ As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colBAZ As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colFlag As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colWtFactor As System.Windows.Forms.DataGridViewTextBoxColumn
		Private colEDOB As System.Windows.Forms.DataGridViewTextBoxColumn
		Private tsbResetGraph As System.Windows.Forms.ToolStripButton
		Private tss4 As System.Windows.Forms.ToolStripSeparator
		Private tsbReportExcelGlobal As System.Windows.Forms.ToolStripButton

#End Region ' Controls

#Region "Constructors"

		''' <summary>
		''' Default constructor.
		''' </summary>
		Public Sub New()
			InitializeComponent()

			' customize the filter combobox according to the current language
			tsComboFilter.Items.Clear()
			' Load selects index 0, so "All" must stay the first filter entry.
			tsComboFilter.Items.Add(Resources.Texts._Label_All)
			tsComboFilter.Items.Add(Resources.Texts._Label_Sex)
			tsComboFilter.Items.Add(Resources.Texts._Label_Cluster)
			tsComboFilter.Items.Add(Resources.Texts._Label_Age)

			' customize the indicator combobox according to the current language
			tsComboIndicator.Items.Clear()
			' Load selects index 0, so the W4A entry is the default indicator.
			tsComboIndicator.Items.Add(Resources.Texts._Label_W4A)
			tsComboIndicator.Items.Add(Resources.Texts._Label_LH4A)
			tsComboIndicator.Items.Add(Resources.Texts._Label_BMI4A)
		End Sub

#End Region ' Constructors

#Region "Form event handlers"

		''' <summary>
		''' Loads the existing surveys and sets the form attributes.
		''' </summary>
		Private Sub NSMain_Load(ByVal sender As Object, ByVal e As EventArgs)
			Me._surveys = Survey.GetAllSurveys(False)
			Me._zCellDefaultStyle = New DataGridViewCellStyle
			' One style object is shared by the three z-score columns, so a change to it affects
			' all three.
			Me._zCellDefaultStyle.BackColor = Color.Gainsboro
			Me._zCellDefaultStyle.SelectionBackColor = Color.DarkSlateBlue
			Me.colWAZ.DefaultCellStyle = Me._zCellDefaultStyle
			Me.colHAZ.DefaultCellStyle = Me._zCellDefaultStyle
			Me.colBAZ.DefaultCellStyle = Me._zCellDefaultStyle
			Me.tsComboIndicator.SelectedIndex = 0
			Me.tsComboFilter.SelectedIndex = 0
			' Survey editing stays disabled until a survey is created, opened or imported.
			Me.DisableSurveyUI(True)
			Me.LoadSurveyList(False)
		End Sub

		''' <summary>
		''' Saves the current survey before exiting.
		''' </summary>
		Private Sub NSMain_FormClosing(ByVal sender As Object, _
			  ByVal e As FormClosingEventArgs)
			' Closing is abandoned only when the save prompt is cancelled.
			e.Cancel = (Me.AskForSave() = System.Windows.Forms.DialogResult.Cancel)
		End Sub

		Private Sub miClose_Click(ByVal sender As Object, ByVal e As EventArgs)
			Me.Close()
		End Sub

		Private Sub miHelp_Click(ByVal sender As Object, ByVal e As EventArgs)
			Start.ShowHelp("NS")
		End Sub

		Private Sub NSMain_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
			If e.Control AndAlso e.KeyCode = Keys.C Then
				' Ctrl+C copies the selected records, the same as the toolbar button.
				Me.tsbCopyToClipboard_Click(Nothing, EventArgs.Empty)
			End If
		End Sub

#End Region ' Form event handlers

#Region "Toolbar events"

		''' <summary>
		''' Imports surveys from file.
		''' </summary>
		Private Sub miSurveyImport_Click(ByVal sender As Object, _
		 ByVal e As EventArgs)
			If Me.AskForSave() = System.Windows.Forms.DialogResult.Cancel Then
				Exit Sub
			End If
			' Switches the list back to active surveys before importing, so XML imports appear in
			' the list.
			Me.LoadSurveyList(False)
			If Me.openFileDialog.ShowDialog() = DialogResult.OK Then
				Using notice As New WaitNotice(Me, Resources.Texts._Msg_ImportSurveys)
					' The extension is lowercased so the comparisons ignore case. Any extension
					' other than these four is read as XML.
					Dim ext As String = IO.Path.GetExtension(Me.openFileDialog.FileName).ToLower()
					If ext.CompareTo(".txt") = 0 OrElse ext.CompareTo(".csv") = 0 _
					  OrElse ext.CompareTo(".rec") = 0 OrElse ext.CompareTo(".dbf") = 0 Then
						Dim importedSurvey As Survey = Nothing
						Dim errorList As ImportExport.ImportFieldError() = Nothing
						Dim additionalFieldsLarger As Boolean = False
						Try
							If ext.CompareTo(".txt") = 0 Then
								Me._importedData = ImportExport.Delimited.ParseFile(Me.openFileDialog.FileName, ControlChars.Tab, True)
							ElseIf ext.CompareTo(".csv") = 0 Then
								' .csv files are split on semicolons, not commas.
								Me._importedData = ImportExport.Delimited.ParseFile(Me.openFileDialog.FileName, ";"c, True)
							ElseIf ext.CompareTo(".rec") = 0 Then
								Me._importedData = ImportExport.External.ParseRECFile(Me.openFileDialog.FileName)
							Else
								Me._importedData = ImportExport.External.ParseDBFFile(Me.openFileDialog.FileName)
							End If
							Dim columns As New List(Of String)
							For Each column As DataColumn In Me._importedData.Columns
								columns.Add(column.ColumnName)
							Next
							Using mappingDialog As New NSImportDialog(columns)
								' The wait notice is hidden while the modal mapping dialog is open and
								' shown again only for the conversion.
								notice.Hide()
								If mappingDialog.ShowDialog(Me) = DialogResult.OK Then
									notice.Show()
									importedSurvey = Survey.CreateSurveyFromExternalData( _
									  Me._importedData, mappingDialog.Mappings, _
									  errorList, additionalFieldsLarger)
								Else
									' Cancelling the mapping leaves the current survey and right panel
									' untouched. The Using block still disposes the notice.
									Exit Sub
								End If
							End Using
						Catch ex As ImportExport.ImportException
							Utils.DisplayImportError(Me.openFileDialog.FileName, ex)
							Exit Sub
						Catch
							Utils.DisplayImportError(Me.openFileDialog.FileName, _
							  New ImportExport.ImportException(ImportExport.ImportFailureType.Unknown))
							Exit Sub
						End Try
						' Row errors take precedence. The extra-fields warning appears only when
						' there are no row errors.
						If Not errorList Is Nothing AndAlso errorList.Length <> 0 Then
							Utils.DisplayImportWarningRows(Me.openFileDialog.FileName, errorList)
						ElseIf additionalFieldsLarger Then
							Utils.DisplayImportWarningFields(Me.openFileDialog.FileName)
						End If
						Me.ResetRightPanel()
						Me.DisableSurveyUI(False)
						' The flat-file survey is not saved here; it becomes the current survey
						' and is persisted only through Save. Its name defaults to the file name
						' without extension.
						Me._currentSurvey = importedSurvey
						BindRecordsToGrid()
						Me.lblSurveyTitle.Text = Resources.Texts.NSMain_SurveyTitleNew
						Me.txtSurveyName.Text = IO.Path.GetFileNameWithoutExtension(Me.openFileDialog.FileName)
					Else
						' XML
						Dim surveys As BaseDataList(Of Survey)
						Try
							surveys = Survey.ImportSurveysFromXML(Me.openFileDialog.FileName)
						Catch ex As ImportException
							Utils.DisplayImportError(Me.openFileDialog.FileName, ex)
							Exit Sub
						End Try
						' Surveys read from XML are saved immediately, unlike flat-file imports.
						For Each s As Survey In surveys
							s.ApplyDataChanges()
						Next
						LoadSurveyList(False)
					End If
				End Using
			End If
		End Sub

		''' <summary>
		''' Exports the checked surveys to a file.
		''' </summary>
		Private Sub tsbSurveyExport_Click(ByVal sender As Object, ByVal e As EventArgs)
			' fill the list of surveys to export
			Dim surveysToExport As New BaseDataList(Of Survey)()
			' CheckedIndices maps onto _surveys by position, so the list box must hold the surveys
			' in the same order as _surveys.
			For i As Integer = 0 To Me.clbSurveys.CheckedIndices.Count - 1
				surveysToExport.Add(Me._surveys(Me.clbSurveys.CheckedIndices(i)))
			Next i

			Try

				' get the file to which the surveys will be exported
				Me.saveFileDialog.FileName = "NS survey(s)"
				' With nothing checked, no dialog is shown and the export quietly does nothing.
				If surveysToExport.Count > 0 AndAlso _
				  Me.saveFileDialog.ShowDialog() = DialogResult.OK Then

					' ask whether it is needed to include the results of analysis
					Dim includeResults As Boolean = (Utils.ShowQuestionBox( _
					  Resources.Texts._Msg_ExportIncludeResults) = DialogResult.Yes)

					Using New WaitNotice(Me, Resources.Texts._Msg_ExportSurveys)

						' export the surveys to the file
						Select Case Me.saveFileDialog.FilterIndex
							Case 1 : Survey.ExportSurveysToXML(surveysToExport, Me.saveFileDialog.FileName, _
							  includeResults)
							Case 2
								' Flat files hold one survey, so only the first checked survey is
								' written.
								If surveysToExport.Count > 1 Then ' Warn User
									Utils.ShowWarningBox(Resources.Texts.NSMain_ExportFlatMultipleWarning)
								End If
								Survey.ExportSurveyToDelimitedFile(surveysToExport(0), _
								  Me.saveFileDialog.FileName, ControlChars.Tab, includeResults)
							Case 3
								If surveysToExport.Count > 1 Then ' Warn User
									Utils.ShowWarningBox(Resources.Texts.NSMain_ExportFlatMultipleWarning)
								End If
								Survey.ExportSurveyToDelimitedFile(surveysToExport(0), _
								  Me.saveFileDialog.FileName, ";"c, includeResults)
						End Select
					End Using
				End If
			Catch
				Utils.ShowErrorBox(Resources.Texts._Msg_FileError)
			End Try

		End Sub

		''' <summary>
		''' Handles the 'Add New Survey' toolbar button. The event is thrown as soon
		''' as the 'add' button is pressed, but no new object persistence is done at this
		''' stage. Persistence only occurs when the appropriate 'Save' button is pressed.
		''' </summary>
		Private Sub tsbSurveyNew_Click(ByVal sender As Object, ByVal e As EventArgs)

			'Ask to save the previous survey if necessary
			If Me.AskForSave() = System.Windows.Forms.DialogResult.Cancel Then
				Exit Sub
			End If

			'Reset the right panel to its initial state, if necessary
			Me.ResetRightPanel()

			' create a new survey
			Me.DisableSurveyUI(False)
			' The new survey exists only in memory until Save is used.
			Me._currentSurvey = New Survey(Nothing)
			Me.lblSurveyTitle.Text = Resources.Texts.NSMain_SurveyTitleNew
			' A new survey starts unsorted, and any filter shortcut is hidden.
			Me._sortedColumn = -1
			Me.tsbFilterBack.Visible = False
			Me.RefreshUI()
			Me.UpdateIndicators()
		End Sub

		''' <summary>
		''' Handles the 'Open Survey' toolbar button. The selected survey from the checked lsit box is opened for editing.
		''' </summary>
		Private Sub tsbSurveyOpen_Click(ByVal sender As Object, ByVal e As EventArgs)
			' Opens the highlighted survey, not the checked ones.
			If Me.clbSurveys.SelectedIndex > -1 Then
				Dim selectedSurvey As Survey = Me._surveys(Me.clbSurveys.SelectedIndex)

				'Ask to save the previous survey if necessary 
				If Me.AskForSave() = DialogResult.Cancel Then
					Exit Sub
				End If
				OpenSurvey(selectedSurvey)
			End If
		End Sub

		''' <summary>
		''' Calls the existing import function
		''' </summary>
		Private Sub tsbSurveyImport_Click(ByVal sender As Object, ByVal e As EventArgs)
			miSurveyImport_Click(Me.tsbSurveyImport, EventArgs.Empty)
		End Sub

		''' <summary>
		''' Deletes the selected surveys, after confirmation.
		''' </summary>
		Private Sub tsbSurveyDelete_Click(ByVal sender As Object, ByVal e As EventArgs)

			'Ask for confirmation
			If Utils.ShowQuestionBox(Resources.Texts.NSMain_DeleteSurveys) = DialogResult.Yes Then
				' check if the current survey is to be deleted: we will want to reset the right panel
				Dim currentSurveyDeleted As Boolean = False

				' Counts the surveys already removed in this loop; it is the correction applied to
				' each later checked index.
				Dim offSet As Integer = 0
				' Delete each of the checked surveys 
				For i As Integer = 0 To Me.clbSurveys.CheckedIndices.Count - 1
					' CheckedIndices is not updated while surveys are removed, and each
					' RemoveWithDelete call is taken to shift the later entries of _surveys down
					' by one. Subtracting the number already removed keeps the index in step. For
					' example, with entries 2 and 5 checked, entry 2 is removed first, so the
					' former entry 5 is now at 5 - 1 = 4. This relies on CheckedIndices being in
					' ascending order.
					Dim selectedSurvey As Survey = Me._surveys(Me.clbSurveys.CheckedIndices(i) - offSet)
					' The current survey is matched by SurveyID here, while archiving compares
					' with Equals.
					If Not Me._currentSurvey Is Nothing AndAlso _
					 selectedSurvey.SurveyID = Me._currentSurvey.SurveyID Then
						currentSurveyDeleted = True
					End If
					' update the survey list
					Me._surveys.RemoveWithDelete(selectedSurvey)

					'Adjust offset 
					offSet = offSet + 1
				Next

				' Reset the right panel if necessary
				If currentSurveyDeleted Then
					Me.ResetRightPanel()
					Me.DisableSurveyUI(True)
				End If

				'Persist delete 
				Try
					' A single call persists every deletion made in the loop. On failure the error
					' is logged and the list is reloaded anyway.
					Me._surveys.ApplyDataChanges()
				Catch ex As Exception
					Utils.ShowErrorBox(Resources.Texts._Msg_SaveError)
					XMLLog.Log(DateTime.Now, XMLLog.LogLevel.Error, String.Format("{0}" & vbNewLine & vbNewLine & "Stack trace: {1}", ex.Message, ex.StackTrace))
				End Try

				' Update the list 
				Me.LoadSurveyList(False)
			End If
		End Sub

		''' <summary>
		''' Archives the selected surveys.
		''' </summary>
		Private Sub tsbSurveyArchive_Click(ByVal sender As Object, ByVal e As EventArgs)
			' Ask to save the current survey if necessary
			If Me.AskForSave() = System.Windows.Forms.DialogResult.Cancel Then
				Exit Sub
			End If

			' check if the current survey is to be archived: we will want to reset
			' the right panel
			Dim currentSurveyDeleted As Boolean = False

			' set the selected surveys as archived
			For i As Integer = 0 To Me.clbSurveys.CheckedIndices.Count - 1
				Me._surveys(Me.clbSurveys.CheckedIndices(i)).IsArchived = True
				' Archiving the open survey closes the right panel, because it can no longer be
				' edited from the active list.
				If Me._surveys(Me.clbSurveys.CheckedIndices(i)).Equals(Me._currentSurvey) Then
					currentSurveyDeleted = True
				End If
			Next i

			' reset the right panel if necessary
			If currentSurveyDeleted Then
				Me.ResetRightPanel()
				Me.DisableSurveyUI(True)
			End If

			' persist changes
			Try
				Me._surveys.ApplyDataChanges()

			Catch ex As Exception
				Utils.ShowErrorBox(Resources.Texts._Msg_SaveError)
				XMLLog.Log(DateTime.Now, XMLLog.LogLevel.Error, String.Format("{0}" & vbNewLine & vbNewLine & "Stack trace: {1}", ex.Message, ex.StackTrace))
			End Try

			' Update the list 
			Me.LoadSurveyList(False)
		End Sub

		''' <summary>
		''' Reloads the details panel when a double click is made.
		''' </summary>
		Private Sub clbSurveys_DoubleClick(ByVal sender As Object, _
			ByVal e As EventArgs)
			Me.RefreshUI()
		End Sub

		''' <summary>
		''' Displays the archived surveys instead. 
		''' </summary>
		Private Sub tsbSurveyViewArchive_Click(ByVal sender As Object, _
			ByVal e As EventArgs)
			Me.lblSurveyList.Text = Resources.Texts.NSMain_ArchivedSurveys
			Me.LoadSurveyList(True)
			Me.RefreshUI()
		End Sub

		''' <summary>
		''' Displays active surveys
		''' </summary>
		Private Sub tsbSurveyArchiveExit_Click(ByVal sender As Object, _
		   ByVal e As EventArgs)
			Me.lblSurveyList.Text = Resources.Texts.NSMain_Surveys
			Me.LoadSurveyList(False)
			Me.RefreshUI()
		End Sub

		''' <summary>
		''' Allows to restore an archived survey so that 
		''' it can be edited again. 
		''' </summary>
		Private Sub tsbSurveyRestore_Click(ByVal sender As Object, _
			ByVal e As EventArgs)
			' set the selected surveys as no longer archived
			For i As Integer = 0 To Me.clbSurveys.CheckedIndices.Count - 1
				' The list is reloaded in archive view, so the user stays in the archive after
				' restoring.
				Me._surveys(Me.clbSurveys.CheckedIndices(i)).IsArchived = False
			Next

			' persist changes
			Try
				Me._surveys.ApplyDataChanges()

			Catch ex As Exception
				Utils.ShowErrorBox(Resources.Texts._Msg_SaveError)
				XMLLog.Log(DateTime.Now, XMLLog.LogLevel.Error, String.Format("{0}" & vbNewLine & vbNewLine & "Stack trace: {1}", ex.Message, ex.StackTrace))
			End Try

			' Update the list 
			Me.LoadSurveyList(True)
		End Sub

#End Region ' Toolbar events

#Region "Other controls events"

		''' <summary>
		''' Selects all surveys.
		''' </summary>
		Private Sub btnSelectAll_Click(ByVal sender As Object, _
		  ByVal e As EventArgs)
			For i As Integer = 0 To Me.clbSurveys.Items.Count - 1
				Me.clbSurveys.SetItemChecked(i, True)
			Next i
			Me.RefreshUI()
		End Sub

		''' <summary>
		''' Deselects all surveys.
		''' </summary>
		Private Sub btnDeselectAll_Click(ByVal sender As Object, _
		  ByVal e As EventArgs)
			For i As Integer = 0 To Me.clbSurveys.Items.Count - 1
				Me.clbSurveys.SetItemChecked(i, False)
			Next i
			Me.RefreshUI()
		End Sub

		''' <summary>
		''' Reloads the details panel when the selection is changed.
		''' </summary>
		Private Sub clbSurveys_SelectedIndexChanged(ByVal sender As Object, _
		 ByVal e As EventArgs)
			Me.RefreshUI()
		End Sub

		''' <summary>
		''' Allows to directly open a record by double-clicking on its line in
		''' the grid.
		''' </summary>
		Private Sub dgvRecords_CellDoubleClick(ByVal sender As Object, _
			  ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
			If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then
				Me.tsbRecordsOpen_Click(sender, e)
			End If
		End Sub

		''' <summary>
		''' Saves the changes to the selected survey and updates the list.
		''' </summary>	
		Private Sub tsbSurveySave_Click(ByVal sender As Object, _
			 ByVal e As EventArgs)
			Me.SaveCurrentSurvey()
		End Sub

		''' <summary>
		''' Cancels the changes made to the selected survey:
		''' - if the survey is new, just reset the right panel;
		''' - if the survey was edited, reload it from database.
		''' </summary>
		Private Sub tsbSurveyCancel_Click(ByVal sender As Object, _
		  ByVal e As EventArgs)
			If Utils.ShowQuestionBox(Resources.Texts.NSMain_CancelChanges) = DialogResult.Yes Then

				' A new survey has nothing stored to reload, so cancelling just closes it.
				If Me._currentSurvey.State = BaseBusinessObject.DataState.Created Then
					' new survey: simply reset the right panel
					Me.ResetRightPanel()
					Me.DisableSurveyUI(True)
				Else
					' existing survey: discard changes and reload it
					Me._currentSurvey.DiscardDataChanges()
					' The survey is reopened after its changes are discarded, so the controls show
					' the stored values.
					Me.OpenSurvey(Me._currentSurvey)
				End If
			End If
		End Sub


		Private Sub tsbSurveyOptions_Click(ByVal sender As Object, ByVal e As EventArgs)
			' The dialog receives the survey's own Options object, so its edits apply to the
			' survey directly.
			Dim dialog As New NSOptionsDialog(Me._currentSurvey.Options)
			dialog.ShowDialog()
			'Should always assume that the options were modified 
			Me._currentSurvey.SetModified()
			' The grid is filled by row count rather than a data source. Dropping to zero rows
			' before restoring the count rebuilds every row, so values that depend on the options
			' are shown again.
			Me.dgvRecords.RowCount = 0
			Me.dgvRecords.RowCount = Me._currentSurvey.Records.Count
			' Index 1 is the results tab. The results are recomputed only when that tab is
			' showing.
			If Me.tabNutriSurvey.SelectedIndex = 1 Then
				Me.tabNutriSurvey_Selected(Me, Nothing)
			End If
		End Sub

		''' <summary>
		''' Handles the 'Add Data' menu item.
		''' </summary>
		Private Sub tsbAddData_Click(ByVal sender As Object, ByVal e As EventArgs)

			' open the dialog for editing the list of additional variables of the survey
			Dim additionalDataDialog As New AdditionalDataDialog(Me._currentSurvey.AdditionalDataDef)
			If additionalDataDialog.ShowDialog() = DialogResult.OK Then
				' The additional-variable definitions are replaced only on OK. The grid is rebound
				' so their columns appear.
				Me._currentSurvey.AdditionalDataDef = additionalDataDialog.EditedData
				Me._currentSurvey.SetModified()
				' refresh the displayed variables
				Me.BindRecordsToGrid()
			End If
		End Sub

		''' <summary>
		''' Copies the selected records to the clipboard, so that they can be
		''' pasted directly in an Excel spreadsheet.
		''' </summary>
		Private Sub tsbCopyToClipboard_Click(ByVal sender As Object, _
		 ByVal e As EventArgs)
			Const tab As Char = ControlChars.Tab
			Const nl As String = ControlChars.CrLf
			Using notice As New WaitNotice(Me)
				' append the headers to the StringBuilder
				Dim sb As New StringBuilder
				For Each column As DataGridViewColumn In Me.dgvRecords.Columns
					' we still want one tab after the last header, in order to format
					' the data following the headers
					sb.Append(column.HeaderText & tab)
				Next
				sb.Append(nl)

				' append the data to the StringBuilder
				For Each row As DataGridViewRow In Me.dgvRecords.SelectedRows
					For Each cell As DataGridViewCell In row.Cells
						' we still want one tab after the last cell, in order to format
						' the data following the current row
						sb.Append(cell.Value & tab)
					Next cell
					sb.Append(nl)
				Next row

				' The text is never empty, because the header line and its CrLf are always
				' appended. This matters because Clipboard.SetText rejects an empty string.
				Clipboard.SetText(sb.ToString())
			End Using
		End Sub

		''' <summary>
		''' Generates the standard analysis report into a text file.
		''' </summary>
		Private Sub tsbExportExcel_Click(ByVal sender As Object, ByVal e As EventArgs)
			Dim includeICAStats As Boolean = (Utils.ShowQuestionBox( _
			  Resources.Texts.NSMain_ExportPerformICA) = DialogResult.Yes)
			' For example, a survey named "North" gives "North_standard_cluster.txt" when the
			' cluster statistics are requested. An empty or blank name gives
			' "Report_standard.txt".
			Me.sfdReport.FileName = IIf((Me._currentSurvey.Name.Trim.Length > 0), Me._currentSurvey.Name.Trim, _
			  "Report") & IIf(includeICAStats, "_standard_cluster.txt", "_standard.txt")
			If Me.sfdReport.ShowDialog() = DialogResult.OK Then
				Try
					Using New WaitNotice(Me, Resources.Texts._Msg_GenerateReport)
						CreateExcelReport(NSAnalysisType.Standard, Me.sfdReport.FileName, includeICAStats)
					End Using
				Catch ex As DataException
					Utils.ShowErrorBox(Resources.Texts.NSMain_ICAErrorMissingCluster)
				End Try
			End If
		End Sub

		Private Sub tsbReportExcelGlobal_Click(ByVal sender As Object, _
		   ByVal e As EventArgs)
			Me.sfdReport.FileName = IIf((Me._currentSurvey.Name.Trim.Length > 0), Me._currentSurvey.Name.Trim, "Report") _
			  & "_estimates.txt"
			If Me.sfdReport.ShowDialog() = DialogResult.OK Then
				Using New WaitNotice(Me, Resources.Texts._Msg_GenerateGDBReport)
					' The global report has no error handling of its own.
					CreateExcelReport(NSAnalysisType.GDB, Me.sfdReport.FileName, False) 'ICA does not apply to GDB analysis 
				End Using
			End If
		End Sub

		Private Sub txtSurveyName_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
			' The text boxes are also filled by code. The flag stops those fills from being
			' written back into the survey.
			If Me._suspendEvents Then
				Exit Sub
			End If
			' The name is stored trimmed.
			Me._currentSurvey.Name = Me.txtSurveyName.Text.Trim()
		End Sub

		Private Sub txtSurveyNotes_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
			If Me._suspendEvents Then
				Exit Sub
			End If
			' Blank notes are stored through TextToNullableString rather than as raw text.
			Me._currentSurvey.Notes = Utils.TextToNullableString(Me.txtSurveyNotes.Text)
		End Sub

#End Region ' Other controls events

	End Class
End Namespace
