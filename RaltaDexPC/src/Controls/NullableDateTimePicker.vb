' A DateTimePicker that can hold no date at all. A private flag marks the null state. While null,
' the base CustomFormat holds the quoted NullText, or a single space, so the control shows that
' text instead of a date. When the control leaves the null state, SetFormat writes a culture
' pattern chosen by the shadowed Format. The control leaves null when a date is assigned, when the
' calendar reports a selection or close-up, or when the dropdown opens. The Delete key makes it
' null again. Each data binding added later gets a Parse hook, so the source receives Nothing
' while the control is null.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports System.Threading
Imports System.Globalization

Namespace Controls
    Public Class NullableDateTimePicker
        Inherits DateTimePicker

        ''' <summary>
        ''' True while NullText is shown; the base Value still keeps its last date, but the shadowed
        ''' Value getter returns Nothing.
        ''' </summary>
        Private _isNull As Boolean
        Private _nullText As String
        Private _customFormat As String
        Private _formatAsString As String
        ''' <summary>
        ''' The shadowed format choice; the base Format stays Custom, so this only decides which
        ''' pattern SetFormat writes.
        ''' </summary>
        Private _format As DateTimePickerFormat = DateTimePickerFormat.Long

        ' the NMHDR struct is used in WndProc() below to detect MCN_SELECT and DTN_CLOSEUP (close of month calendar) messages
        Private Structure NMHDR
            Public hwndFrom As System.IntPtr
            Public idFrom As IntPtr
            Public code As Int32
        End Structure

        Public Sub New()
            ' The base format must be Custom before anything else, because both the null text and
            ' the date patterns are shown through the base CustomFormat.
            MyBase.Format = System.Windows.Forms.DateTimePickerFormat.Custom
            Me.NullText = " "
            Me.Format = System.Windows.Forms.DateTimePickerFormat.Long
            ' Assigning Nothing runs SetToNullValue, so a new control starts out empty, showing
            ' NullText.
            Me.Value() = Nothing

            ' On each Add, the handler hooks the last binding in the collection, so every binding
            ' added after construction gets the Parse hook.
            AddHandler Me.DataBindings.CollectionChanged, New System.ComponentModel.CollectionChangeEventHandler(AddressOf Me.DataBindings_CollectionChanged)
        End Sub

        ' returns the current date or null if user de-selects all sub-controls
        <Browsable(False), Bindable(True)> _
        Public Shadows Property Value() As Nullable(Of Date)
            Get
                If Me._isNull Then
                    Return Nothing
                End If
                Return New Nullable(Of Date)(MyBase.Value)
            End Get
            Set(ByVal value As Nullable(Of Date))

                If value Is Nothing Then
                    Me.SetToNullValue()
                    Exit Property
                End If

                ' This must run before the base assignment: it restores the date pattern when
                ' leaving the null state.
                Me.SetToDateTimeValue()
                MyBase.Value = value.Value
            End Set
        End Property

        <Browsable(True), DefaultValue(DateTimePickerFormat.Long), TypeConverter(GetType(System.Enum))> _
        Public Shadows Property Format() As DateTimePickerFormat
            Get
                Return _format
            End Get
            Set(ByVal value As DateTimePickerFormat)
                _format = value

                ' While null, the base CustomFormat holds the null text; writing the pattern now
                ' would show a date, so SetToDateTimeValue applies it later.
                If Not Me._isNull Then
                    SetFormat()
                End If

                Me.OnFormatChanged(EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' Only stores the string; it reaches the display when SetFormat runs with Format set to
        ''' Custom, for example on a later Format set or when leaving null.
        ''' </summary>
        Public Shadows Property CustomFormat() As String
            Get
                Return _customFormat
            End Get
            Set(ByVal value As String)
                _customFormat = value
            End Set
        End Property

        <Browsable(True)> _
        <Category("Behavior")> _
        <Description("The string used to display null values in the control")> _
        <DefaultValue(" ")> _
        Public Property NullText() As String
            Get
                Return Me._nullText
            End Get
            Set(ByVal value As String)
                Me._nullText = value
            End Set
        End Property

        ' override WndProc to watch for the dropdown closing; when it does, set the DateTimePicker to have an actual
        ' date value instead of null
        Protected Overrides Sub WndProc(ByRef m As Message)
            ' Acts only while null, so the first calendar selection or close-up turns the control
            ' into a date; otherwise messages pass straight through.
            If Me._isNull AndAlso (m.Msg = &H4E) Then ' WM_NOTIFY
                ' Marshals the notification header that LParam points to, so its code can be
                ' compared.
                Dim nt As NMHDR = DirectCast(m.GetLParam(GetType(NMHDR)), NMHDR)
                Const MCN_SELECT As Int32 = -746
                Const DTN_CLOSEUP As Int32 = -722

                If nt.code = MCN_SELECT OrElse nt.code = DTN_CLOSEUP Then
                    Me.SetToDateTimeValue()
                End If
            End If
            ' The base always gets the message, so normal handling continues after the switch.
            MyBase.WndProc(m)
        End Sub

        ' mono sends no WM_NOTIFY (nor CloseUp): there, opening the dropdown gives the value a date
        Private Sub NullableDateTimePicker_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.DropDown
            Me.SetToDateTimeValue()
        End Sub

        ' if the delete key was pressed, set the value to null
        Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Delete Then
                ' SetToNullValue does not raise ValueChanged, so it is raised explicitly here.
                Me.Value() = Nothing
                Me.OnValueChanged(EventArgs.Empty)
            End If
            MyBase.OnKeyUp(e)
        End Sub

#Region "private methods"

        Private Property FormatAsString() As String
            Get
                Return Me._formatAsString
            End Get
            Set(ByVal value As String)
                Me._formatAsString = value
                MyBase.CustomFormat() = value
                ' mono does not redraw on a new format by itself
                Me.Invalidate()
            End Set
        End Property

        Private Sub SetFormat()
            ' Patterns come from the thread culture at the time of the call; a later culture
            ' change shows only after SetFormat runs again.
            Dim currentCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
            Dim dateTimeFormat As DateTimeFormatInfo = currentCulture.DateTimeFormat

            Select Case Me._format
                Case DateTimePickerFormat.Long
                    Me.FormatAsString = dateTimeFormat.LongDatePattern
                Case DateTimePickerFormat.[Short]
                    Me.FormatAsString = dateTimeFormat.ShortDatePattern
                Case DateTimePickerFormat.Time
                    Me.FormatAsString = dateTimeFormat.ShortTimePattern
                Case DateTimePickerFormat.Custom
                    Me.FormatAsString = Me.CustomFormat
            End Select
        End Sub

        Private Sub SetToNullValue()
            Me._isNull = True

            ' Empty or missing null text is shown as a single space, not passed on as an empty
            ' format.
            If (Me._nullText Is Nothing) OrElse (Me._nullText = String.Empty) Then
                MyBase.CustomFormat() = " "
            Else
                ' The quotes make the text a literal in the custom format, so letters such as d or
                ' M are not read as date fields; for example, "none" becomes "'none'".
                MyBase.CustomFormat() = "'" & Me._nullText & "'"
            End If
            Me.Invalidate()
        End Sub

        Private Sub SetToDateTimeValue()
            ' Acts only on the change from null to a date, so repeated calls from WndProc,
            ' DropDown and the Value setter raise ValueChanged once.
            If Me._isNull Then
                Me.SetFormat()
                Me._isNull = False
                ' ValueChanged is raised here even though the base date itself did not change.
                MyBase.OnValueChanged(New EventArgs)
            End If
        End Sub

#End Region

#Region "DataBindings support"

        Private Sub DataBindings_CollectionChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
            If e.Action = System.ComponentModel.CollectionChangeAction.Add Then
                ' The binding just added is the last one, at Count - 1.
                AddHandler Me.DataBindings.Item((Me.DataBindings.Count - 1)).Parse, New System.Windows.Forms.ConvertEventHandler(AddressOf Me.NullableDateTimePicker_Parse)
            End If
        End Sub

        Private Sub NullableDateTimePicker_Parse(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
            If Me._isNull Then
                ' While null, the source gets Nothing instead of the stale date still held by the
                ' base control.
                e.Value() = Nothing
            End If
        End Sub

#End Region

    End Class
End Namespace
