' Displays an about dialog whose two link labels each store their own full text as link data,
' which a click passes to the shell to open.
Namespace Forms
Partial Public Class AboutDialog : Inherits System.Windows.Forms.Form

#Region "ctor"
    Public Sub New()
        InitializeComponent()

        ' The link covers the whole label, from 0 to the text length, so any click on it yields
        ' the text.
        lnkWebsiteRef.Links.Add(0, lnkWebsiteRef.Text.Length, lnkWebsiteRef.Text)
        lnkWebsiteStd.Links.Add(0, lnkWebsiteStd.Text.Length, lnkWebsiteStd.Text)

    End Sub
#End Region

#Region "LinkClicked"
    Private Sub lnkWebsite_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            Dim psi As New System.Diagnostics.ProcessStartInfo(e.Link.LinkData.ToString())


            ' Any exception from starting it is ignored, leaving the dialog open.
            System.Diagnostics.Process.Start(psi)
        Catch

        End Try
    End Sub
#End Region

End Class
End Namespace
