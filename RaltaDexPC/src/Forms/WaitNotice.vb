Namespace Forms
    ''' <summary>
    ''' Shows that work is under way: the owner takes the wait cursor and, when a message is given,
    ''' a small window shows it until the notice is disposed.
    ''' </summary>
    Public Class WaitNotice
        Inherits Form

        Private ReadOnly _owner As Form

        Public Sub New(ByVal owner As Form)
            Me.New(owner, Nothing)
        End Sub

        Public Sub New(ByVal owner As Form, ByVal message As String)
            _owner = owner
            _owner.Cursor = Cursors.WaitCursor
            Me.FormBorderStyle = FormBorderStyle.FixedSingle
            Me.ControlBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterParent
            Me.Size = New Size(320, 90)
            Dim lbl As New Label()
            lbl.Dock = DockStyle.Fill
            lbl.TextAlign = ContentAlignment.MiddleCenter
            lbl.Text = message
            Me.Controls.Add(lbl)
            If message IsNot Nothing Then
                Me.Show(owner)
                Me.Location = New Point(owner.Left + (owner.Width - Me.Width) \ 2, owner.Top + (owner.Height - Me.Height) \ 2)
                Me.Refresh()
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then _owner.Cursor = Cursors.Default
            MyBase.Dispose(disposing)
        End Sub

    End Class
End Namespace
