' Hosts a web browser: Navigate loads a URL or file path, and each completed load copies the
' document's title into the title label.
Namespace Forms
Partial Public Class Help

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Private Sub webBrowser_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        Me.lblTitle.Text = Me.webBrowser.Document.Title
    End Sub

    Public Sub Navigate(ByVal urlOrPath As String)
        Me.webBrowser.Navigate(urlOrPath)
    End Sub

End Class
End Namespace
