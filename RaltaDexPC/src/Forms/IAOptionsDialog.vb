' Dialog choosing automatic or manual ID assignment, mirroring Program.AppSettings.IAAutoID in two
' radio buttons and saving settings on OK.
Namespace Forms
Partial Public Class IAOptionsDialog
    Inherits Controls.FormX

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Private Sub IAOptionsDialog_Load(ByVal sender As Object, ByVal e As EventArgs)
        If Program.AppSettings.IAAutoID Then
            Me.rbAutoID.Checked = True
        Else
            Me.rbManualID.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the setting as soon as the selection changes, so closing without OK leaves it changed
    ''' in memory but unsaved.
    ''' </summary>
    Private Sub rbAutoID_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Me.rbAutoID.Checked Then
            Program.AppSettings.IAAutoID = True
        Else
            Program.AppSettings.IAAutoID = False
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        Program.AppSettings.Save()
        Me.Close()
    End Sub

End Class
End Namespace
