' Pop-up form for editing the date held in a TextBox supplied by the caller. The month calendar
' picks a day, and that day is written to the TextBox in the chosen format before the form hides.
' The year buttons and the year box move the calendar's selection by whole years. The + and - keys
' step the TextBox's own date by one day. DateTextbox must be set before any of this runs.
' GetDateFormat turns the DateFormat name into a format string, and a Tag of "N" makes the form
' hide when it loses activation.
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class TeldeVia_DateSelector
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Name of the display format; GetDateFormat recognises only "Long", "Medium" and "Short".
    ''' </summary>
    Private strDateFormat As String = "Medium"
    Private dtValue As Date
    Private ctlDateTextbox As TextBox
    Private intYear As Int16

    <DefaultValue("Medium")> _
    Public Property DateFormat() As String
        Get
            Return strDateFormat
        End Get
        Set(ByVal Value As String)
            strDateFormat = Value
        End Set
    End Property

    Public Property Value() As Date
        Get
            Return dtValue
        End Get
        Set(ByVal Value As Date)
            dtValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Target box that ChangeDay and DateSelected read and write; it must be set before the user
    ''' presses + or - or clicks a day.
    ''' </summary>
    Public Property DateTextbox() As TextBox
        Get
            Return ctlDateTextbox
        End Get
        Set(ByVal Value As TextBox)
            ctlDateTextbox = Value
        End Set
    End Property

    Private Sub ChangeDay(ByVal intDays As Int16)

        ' Parses the box's current text with CDate, adds the days and writes the result back
        ' formatted. For example, "05 Mar 2024" under Medium with -1 becomes "04 Mar 2024". Text
        ' that CDate cannot parse raises an error here.
        ctlDateTextbox.Text = Format(DateAdd(DateInterval.Day, intDays, CDate(ctlDateTextbox.Text)), GetDateFormat)

    End Sub

    Private Sub TeldeVia_DateSelector_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Set before the Select, so every key is swallowed, not only + and -.
        e.Handled = True

        Select Case e.KeyChar
            Case "+"
                ChangeDay(1)
            Case "-"
                ChangeDay(-1)
        End Select

    End Sub

    Private Sub cmdNextYear_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmdNextYear.KeyPress

        e.Handled = True

        Select Case e.KeyChar
            Case "+"
                ChangeDay(1)
            Case "-"
                ChangeDay(-1)
        End Select

    End Sub

    Private Sub cmdPrevYear_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmdPrevYear.KeyPress

        e.Handled = True

        Select Case e.KeyChar
            Case "+"
                ChangeDay(1)
            Case "-"
                ChangeDay(-1)
        End Select

    End Sub

    Private Sub mthDayPicker_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mthDayPicker.KeyPress

        e.Handled = True

        Select Case e.KeyChar
            Case "+"
                ChangeDay(1)
            Case "-"
                ChangeDay(-1)
        End Select

    End Sub

    Private Sub cmdPrevYear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrevYear.Click

        ChangeYear(-1)

    End Sub

    Private Sub cmdNextYear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNextYear.Click

        ChangeYear(1)

    End Sub

    Private Sub TeldeVia_DateSelector_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate

        ' With Tag "N" the form hides itself when another window is activated; any other Tag keeps
        ' it shown.
        If Me.Tag = "N" Then
            Me.Hide()
        End If

    End Sub

    Private Sub mthDayPicker_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles mthDayPicker.DateChanged

        txtYear.Text = CStr(mthDayPicker.SelectionStart.Year)

    End Sub

    Private Sub mthDayPicker_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles mthDayPicker.DateSelected

        txtYear.Text = CStr(mthDayPicker.SelectionStart.Year)
        ' The chosen day goes to the target box in the current format before the form hides.
        ctlDateTextbox.Text = Format(mthDayPicker.SelectionStart, GetDateFormat)

        Me.Hide()

    End Sub

    Private Sub ChangeYear(ByVal intYear As Int16)

        ' The parameter hides the intYear field, which stays unchanged. The year box is updated
        ' first; assigning SelectionStart then raises DateChanged, which writes the same year
        ' again. For example, 15 Mar 2023 with -1 gives "2022" and 15 Mar 2022.
        txtYear.Text = CStr(mthDayPicker.SelectionStart.Year + intYear)
        mthDayPicker.SelectionStart = DateAdd(DateInterval.Year, intYear, mthDayPicker.SelectionStart)

    End Sub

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

        ' An unrecognised DateFormat name returns the empty string.
        Return strFormat

    End Function

    Private Sub lblYear_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        intYear = CShort(sender.text)
        txtYear.Text = sender.text
        sender.visible = False
        txtYear.Visible = True

    End Sub

    Private Sub txtYear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYear.Click

        ' Selects the first four characters, the year, so that typing replaces it.
        txtYear.SelectionStart = 0
        txtYear.SelectionLength = 4

    End Sub

    Private Sub txtYear_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYear.KeyPress

        ' Only digits, Enter and Backspace get through; every other key is swallowed in the Else
        ' branch.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Back) Then

            If e.KeyChar = ChrW(Keys.Enter) Then

                ' A year outside 1900 to 2999 selects the text again and swallows Enter, leaving
                ' the calendar where it was.
                If Val(sender.text) < 1900 Or Val(sender.text) > 2999 Then
                    sender.SelectionStart = 0
                    sender.SelectionLength = 4
                    e.Handled = True
                Else
                    ' The selection is moved by whole years to the typed year; DateAdd keeps day and
                    ' month, clamping 29 February to 28 February when needed.
                    mthDayPicker.SelectionStart = DateAdd(DateInterval.Year, CInt(txtYear.Text) - mthDayPicker.SelectionStart.Year, mthDayPicker.SelectionStart)
                End If

            End If

        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtYear_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtYear.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then

            ' Disposes the earlier menu of this type, so after each right-click only the new one
            ' is attached.
            If TypeOf txtYear.ContextMenu Is TeldeVia_ContextMenu Then txtYear.ContextMenu.Dispose()
            Dim ctlMenu As New TeldeVia_ContextMenu()

            sender.contextmenu = ctlMenu

        End If

    End Sub

End Class
