Imports RaltaDex.PC.Forms

Public Class HelpTests

    <Fact>
    Public Sub HelpOpensTopicPageAndAboutLinksCarryAddresses()
        ' ShowHelp returns without blocking, so the page is found among the open forms; Single
        ' fails if another Help page is still open, which is why it is closed in Finally.
        Start.ShowHelp("NS")
        Dim page As Form = Application.OpenForms.OfType(Of Help)().Single()
        Try
            Dim path As String = CStr(page.Tag)
            Assert.Equal("NS.html", IO.Path.GetFileName(path))
            Assert.True(IO.File.Exists(path))
            Dim url As Uri = page.Controls.OfType(Of WebBrowser)().Single().Url
            ' The browser's Url can still be Nothing before navigation, so it is only compared
            ' when set.
            If url IsNot Nothing Then Assert.Equal(path, url.LocalPath)
        Finally
            page.Close()
        End Try
        Using about As New AboutDialog()
            Dim links As LinkLabel() = about.Controls.OfType(Of LinkLabel)().ToArray()
            Assert.Equal(2, links.Length)
            ' Each link carries its own visible text as its target.
            Assert.All(links, Sub(l) Assert.Equal(l.Text, l.Links(0).LinkData))
        End Using
    End Sub

End Class
