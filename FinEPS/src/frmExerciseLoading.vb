' Runs a report object on a background thread while this form stays open, then closes the form
' when the work is done. The Shown handler copies the caller's radio-button states and date texts
' into fields and starts the thread. justDo reads only those fields, sets properties on the
' late-bound report object, and calls its main. The Finally block sets lblLabel to "End", and
' Timer1 polls that label to stop the timer, abort the thread and close the form.
Imports LorviRix
Imports FMergeControls
Public Class frmExerciseLoading
    Private rdbYearToDate As LorviRix.TSi_RadioButton
    Private rdbYearly As LorviRix.TSi_RadioButton
    Private rdbQuarter As LorviRix.TSi_RadioButton
    Private rdbMonth As LorviRix.TSi_RadioButton
    Private rdbOption As LorviRix.TSi_RadioButton
    Private rdbWarrant As LorviRix.TSi_RadioButton
    ''' <summary>
    ''' Declared as Object, so every property set in justDo is resolved by name at run time and only
    ''' fails when that line executes.
    ''' </summary>
    Private clsPreReport  As Object
    Private lblLabel As New Label
    Private txtCuStart As TextBox
    Private txtCuEnd As TextBox
    Private txtCuReport As TextBox
    Private txtCoStart As TextBox
    Private txtCoEnd As TextBox
    Private txtCoReport As TextBox
    ''' <summary>
    ''' Without year-to-date, indices 0–1 hold the current year id and description and 2–3 the
    ''' corresponding year's. With year-to-date, each year adds a to-date id, so the indices become
    ''' 0–2 and 3–5.
    ''' </summary>
    Private arList As ArrayList
    Private intPnL As Int16
    Private blnYearToDate As Boolean
    Private blnYearly As Boolean
    Private blnQuarter As Boolean
    Private blnMonth As Boolean
    Private blnOption As Boolean
    Private blnWarrant As Boolean
    Private strCuStart As String
    Private strCuEnd As String
    Private strCoStart As String
    Private strCoEnd As String
#Region "Variable declaration for Threading"
    ''' <summary>
    ''' The thread is created with the form and started only once, from Main.
    ''' </summary>
    Dim thread As New System.Threading.Thread(AddressOf justDo)
#End Region
#Region "Constructor"
    ''' <summary>
    ''' Only stores references; nothing is read from the controls until the form is shown.
    ''' </summary>
    Public Sub New(ByVal objChkYearToDate As LorviRix.TSi_RadioButton, ByVal objChkYear As LorviRix.TSi_RadioButton, ByVal objChkQuarter As LorviRix.TSi_RadioButton, ByVal objChkMonth As LorviRix.TSi_RadioButton, ByVal objChkOption As LorviRix.TSi_RadioButton, ByVal objChkWarrant As LorviRix.TSi_RadioButton, ByVal objPreReport As Object, ByVal objCuStartText As TextBox, ByVal objCuEndText As TextBox, ByVal objCuReportText As TextBox, ByVal objCoStartText As TextBox, ByVal objCoEndText As TextBox, ByVal objCoReportText As TextBox, ByVal arSelectedYrID As ArrayList, ByVal intPnLReportType As Int16)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        rdbYearToDate = objChkYearToDate
        rdbYearly = objChkYear
        rdbQuarter = objChkQuarter
        rdbMonth = objChkMonth
        rdbOption = objChkOption
        rdbWarrant = objChkWarrant
        clsPreReport = objPreReport
        txtCuStart = objCuStartText
        txtCuEnd = objCuEndText
        txtCuReport = objCuReportText
        txtCoStart = objCoStartText
        txtCoEnd = objCoEndText
        txtCoReport = objCoReportText
        arList = arSelectedYrID

        intPnL = intPnLReportType
    End Sub
#End Region
#Region "Load"
    Private Sub frmExerciseLoading_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        
        ' Set before Main starts the thread, so the first tick cannot close the form before the
        ' Finally block sets "End".
        lblLabel.Text = "Start"
        Main()
        Timer1.Start()
        Timer1.Enabled = True
    End Sub

    Private Sub Main()
        ' Control values are copied here on the UI thread so that justDo reads plain fields rather
        ' than the controls.
        blnYearToDate = rdbYearToDate.Checked
        blnYearly = rdbYearly.Checked
        blnQuarter = rdbQuarter.Checked
        blnMonth = rdbMonth.Checked
        blnOption = rdbOption.Checked
        blnWarrant = rdbWarrant.Checked
        strCuStart = txtCuStart.Text
        strCuEnd = txtCuEnd.Text
        strCoStart = txtCoStart.Text
        strCoEnd = txtCoEnd.Text
        thread.Start()

    End Sub
#End Region
#Region "Main Function"
    Private Sub justDo()

        Try
        With clsPreReport
            ' If none of the four is checked, ReportMode keeps whatever value the report object
            ' already had.
            If blnYearToDate = True Then
                .ReportMode = "YearToDate"
            ElseIf blnYearly = True Then
                .ReportMode = "Yearly"
            ElseIf blnQuarter = True Then
                .ReportMode = "Quarterly"
            ElseIf blnMonth = True Then
                .ReportMode = "Monthly"
            End If

            .CurrentYearStartDate = strCuStart
            .CurrentYearEndDate = strCuEnd
            If blnYearToDate = True Then
                .CurrentYearId = arList(0)
                .CurrentYearDesc = arList(1)
                .CurrentYearToDateID = arList(2)
            Else
                .CurrentYearId = arList(0)
                .CurrentYearDesc = arList(1)
            End If
            .PnLRecordType = intPnL

            ' CDate throws on unparsable text; the Catch then shows the message, and Finally still
            ' marks the label "End".
            If CDate(strCuStart) <> CDate(strCoStart) Then
                .CorrespondYearStartDate = strCoStart
                .CorrespondYearEndDate = strCoEnd
                ' For example, with year-to-date and different start dates, the corresponding id,
                ' description and to-date id come from indices 3, 4 and 5.
                If blnYearToDate = True Then
                    .CorrespondYearId = arList(3)
                    .CorrespondYearDesc = arList(4)
                    .CorrespondYearToDateID = arList(5)
                Else
                    .CorrespondYearId = arList(2)
                    .CorrespondYearDesc = arList(3)
                End If
            End If

           
            If blnOption = True Then
                .reportType = FinancialYearVariance.ReporType.OptionType
            ElseIf blnWarrant = True Then
                .reportType = FinancialYearVariance.ReporType.WarrantType
            End If
            ' This compares the raw strings, while the block above compares parsed dates.
            If strCuStart <> strCoStart Then

                .YearsInReport = 2
            Else
                .YearsInReport = 1
            End If
            ' Called only after every property above has been assigned.
            .main()
        End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, strErrorMsgTitle)
        Finally
            ' Reached once .main() returns or fails; the next timer tick then closes the form.
            lblLabel.Text = "End"
        End Try
    End Sub
#End Region
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Any text other than "Start" counts as finished; only the Finally block in justDo changes
        ' it.
        If lblLabel.Text <> "Start" Then
            Timer1.Stop()
            Timer1.Enabled = False
            ' By this point justDo has reached its Finally block, so the worker is at or near its
            ' end when it is aborted.
            thread.Abort()
            Me.Close()
        End If
    End Sub
End Class
