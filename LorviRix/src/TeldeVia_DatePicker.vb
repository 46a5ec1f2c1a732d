Public Class TeldeVia_DatePicker

    Dim strDateFormat As String = "Medium"
    Dim dtValue As Date
    ''' <summary>
    ''' One calendar popup per control, reused on every opening.
    ''' </summary>
    Dim frmDatePicker As New TeldeVia_DateSelector()

    Event ValueChanged()

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region "UC (User Control) Properties"

    ''' <summary>
    ''' Get/set the date format to use within the text-box
    ''' </summary>
    ''' <value>New date format</value>
    ''' <returns>Current date format</returns>
    ''' <remarks>Note change in format will only occur once date is changed, either through calendar selection or entering a new date</remarks>
    <System.ComponentModel.DefaultValue("Medium")> _
    Public Property DateFormat() As String
        Get
            Return strDateFormat
        End Get
        Set(ByVal newDateFormat As String)
            strDateFormat = newDateFormat
        End Set
    End Property

    ''' <summary>
    ''' The current date value picked from the calendar
    ''' </summary>
    ''' <returns>Currently selected date</returns>
    Public ReadOnly Property Value As Date
        Get
            ' The time part is dropped.
            Return dtValue.Date
        End Get
    End Property

#End Region

#Region "User control code"

    Private Sub cmdShow_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdShow.Click

        With frmDatePicker
            .Tag = "N"
            ' The 26-pixel offset equals the control's designed height, so the popup opens just
            ' below the text box.
            .Location = txtDate.PointToScreen(New Point(txtDate.Location.X, txtDate.Location.Y + 26))
            .DateTextbox = txtDate
            With .mthDayPicker
                .TodayDate = Now.Date
                ' The text is converted to a date here, so it must parse or this throws.
                .SelectionStart = txtDate.Text
                .SelectionEnd = txtDate.Text
            End With
            ' The year box starts at the current year, not the year of the shown date.
            .txtYear.Text = Now.Year
            .Show()
        End With

    End Sub

    Private Sub txtDate_MouseDown(ByVal sender As Object, _
ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDate.MouseDown

        ' Show a context menu when the logged on user clicks the right button
        ' in the text box - add basic "copy", "cut" and "paste" functions.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim tmpContext As New TeldeVia_ContextMenu()

            If TypeOf txtDate.ContextMenu Is TeldeVia_ContextMenu Then txtDate.ContextMenu.Dispose()
            sender.contextmenu = tmpContext
        End If

    End Sub

    ''' <summary>
    ''' Assigning the formatted text re-enters this handler, so CDate must accept both the typed
    ''' text and every format GetDateFormat returns.
    ''' </summary>
    Private Sub txtDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.TextChanged

        With frmDatePicker.mthDayPicker
            ' Set the calendar date value to the input date
            .SelectionStart = txtDate.Text
            .SelectionEnd = txtDate.Text
        End With

        ' Format the date as set in user control parameters
        Dim strFormatted As String = Format(CDate(txtDate.Text), GetDateFormat())
        If txtDate.Text <> strFormatted Then
            txtDate.Text = strFormatted
            Exit Sub
        End If

        dtValue = CDate(txtDate.Text)

        RaiseEvent ValueChanged()

    End Sub

    ''' <summary>
    ''' An unrecognised DateFormat yields an empty format string, so Format falls back to its
    ''' default date text.
    ''' </summary>
    Private Function GetDateFormat() As String
        Dim strFormat As String = ""

        Select Case strDateFormat
            Case "Long"
                strFormat = "dd MMMM yyyy"
            Case "Medium"
                strFormat = "dd MMM yyyy"
            Case "Short"
                strFormat = "dd/MM/yyyy"
        End Select

        Return strFormat

    End Function

    Private Sub ChangeDay(ByVal intDays As Int16)

        ' DateAdd converts the text to a date; assigning the result runs TextChanged, which
        ' reformats it and raises ValueChanged.
        txtDate.Text = DateAdd(DateInterval.Day, intDays, CDate(txtDate.Text))

    End Sub

    Private Sub TeldeVia_DatePicker_KeyPress(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles MyBase.KeyPress

        ' Intercept keyboard presses to increment or decrement the date
        ' by 1 day
        e.Handled = True

        If CStr(e.KeyChar) = "+" Then
            ChangeDay(1)
        ElseIf CStr(e.KeyChar) = "-" Then
            ChangeDay(-1)
        End If

    End Sub

    Private Sub txtDate_KeyPress(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtDate.KeyPress

        ' Intercept keyboard presses to increment or decrement the date
        ' by 1 day
        e.Handled = True

        ' Every key is swallowed, so the read-only box changes only through plus, minus or the
        ' calendar.
        If CStr(e.KeyChar) = "+" Then
            ChangeDay(1)
        ElseIf CStr(e.KeyChar) = "-" Then
            ChangeDay(-1)
        End If

    End Sub

    Private Sub cmdShow_KeyPress(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles cmdShow.KeyPress

        ' Intercept keyboard presses to increment or decrement the date
        ' by 1 day
        e.Handled = True

        If CStr(e.KeyChar) = "+" Then
            ChangeDay(1)
        ElseIf CStr(e.KeyChar) = "-" Then
            ChangeDay(-1)
        End If

    End Sub

#End Region

End Class
