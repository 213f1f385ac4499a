Imports RaltaDex.BLL.Core

Namespace Forms
    ''' <summary>
    ''' The survey list, the open survey, the records grid and the results tab of the survey window.
    ''' </summary>
    Partial Public Class NSMain

#Region "Survey list and open survey"

        ''' <summary>
        ''' Offers to save the open survey's changes; Cancel means the caller stops.
        ''' </summary>
        Private Function AskForSave() As DialogResult
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Function

        ''' <summary>
        ''' Fills the list with the active or the archived surveys, in the order of _surveys.
        ''' </summary>
        Private Sub LoadSurveyList(ByVal archived As Boolean)
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Private Sub OpenSurvey(ByVal survey As Survey)
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Private Sub SaveCurrentSurvey()
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Private Sub RefreshUI()
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Private Sub ResetRightPanel()
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        ''' <summary>
        ''' True disables survey editing.
        ''' </summary>
        Private Sub DisableSurveyUI(ByVal disable As Boolean)
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Private Sub UpdateIndicators()
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

#End Region

#Region "Records"

        Private Sub BindRecordsToGrid()
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Private Sub dgvRecords_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs)
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Private Sub dgvRecords_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Private Sub dgvRecords_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Private Sub tsbRecordsNew_Click(ByVal sender As Object, ByVal e As EventArgs)
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Private Sub tsbRecordsOpen_Click(ByVal sender As Object, ByVal e As EventArgs)
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Private Sub tsbRecordsDelete_Click(ByVal sender As Object, ByVal e As EventArgs)
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Private Sub tsbRecordsFilter_Click(ByVal sender As Object, ByVal e As EventArgs)
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Private Sub tsbFilterBack_Click(ByVal sender As Object, ByVal e As EventArgs)
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Private Sub indicatorDisplayPanel_GraphButtonClickedW4A(ByVal sender As Object, ByVal e As EventArgs)
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Private Sub indicatorDisplayPanel_GraphButtonClickedH4A(ByVal sender As Object, ByVal e As EventArgs)
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Private Sub indicatorDisplayPanel_GraphButtonClickedBMI4A(ByVal sender As Object, ByVal e As EventArgs)
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

#End Region

    End Class
End Namespace
