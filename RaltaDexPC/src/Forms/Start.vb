Namespace Forms
    ''' <summary>
    ''' The program's main window: one button for each part of the program.
    ''' </summary>
    Public Class Start
        Inherits Controls.FormX

        Private ReadOnly _buttons As New FlowLayoutPanel()

        Public Sub New()
            Me.Text = "RaltaDex"
            Me.ClientSize = New Size(600, 420)
            Me.StartPosition = FormStartPosition.CenterScreen
            _buttons.Dock = DockStyle.Fill
            _buttons.Padding = New Padding(12)
            Me.Controls.Add(_buttons)
            Dim title As New PictureBox()
            title.Image = Properties.Resources.Mobile_GrandTitle
            title.SizeMode = PictureBoxSizeMode.CenterImage
            title.Dock = DockStyle.Top
            title.Height = 80
            Me.Controls.Add(title)
            AddButton(Resources.Texts._Label_AC, Properties.Resources.Mobile_AC, Sub() Call New ACMain().Show())
            AddButton(Resources.Texts._Label_NS, Properties.Resources.Mobile_NS, Sub() Call New NSMain().Show())
            AddButton(Resources.Texts._Label_IA, Properties.Resources.Mobile_IA, Sub() Call New IAMain().Show())
            AddButton(Resources.Texts._Label_Settings, Properties.Resources.Mobile_Toolbar_Options, Sub() Call New SettingsDialog().ShowDialog(Me))
            AddButton(Resources.Texts._Label_About, Nothing, Sub() Call New AboutDialog().ShowDialog(Me))
            AddButton(Resources.Texts._Label_Help, Properties.Resources.Mobile_Help_16, Sub() ShowHelp("Start"))
        End Sub

        ''' <summary>
        ''' Adds the button that opens one part of the program.
        ''' </summary>
        Private Sub AddButton(ByVal text As String, ByVal image As Image, ByVal onClick As EventHandler)
            Dim button As New Button()
            button.Text = text
            button.Image = image
            button.TextImageRelation = TextImageRelation.ImageAboveText
            button.Size = New Size(180, 110)
            AddHandler button.Click, onClick
            _buttons.Controls.Add(button)
        End Sub

        ''' <summary>
        ''' The parts are closed first, so that each can offer to save; one left open keeps the program open.
        ''' </summary>
        Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                If f IsNot Me Then f.Close()
            Next
            e.Cancel = Application.OpenForms.Count > 1
            MyBase.OnFormClosing(e)
        End Sub

        ''' <summary>
        ''' Opens the help page of a topic ("AC", "IA", "NS" or "Start").
        ''' </summary>
        Public Shared Sub ShowHelp(ByVal topic As String)
            Dim folder As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Start).Assembly.Location), "Help")
            Dim localized As String = IO.Path.Combine(folder, Globalization.CultureInfo.CurrentUICulture.Name)
            If IO.Directory.Exists(localized) Then folder = localized
            Dim path As String = IO.Path.Combine(folder, topic & ".html")
            Dim page As New Help()
            ' The form keeps the path: without a browser engine (mono) the control reports no Url.
            page.Tag = path
            page.Navigate(path)
            page.Show()
        End Sub

    End Class
End Namespace
