' Runs a report in the background while this form is on screen, and closes the form once the
' report has finished. The constructor only stores references to the caller's radio buttons, text
' boxes, year table, year-ID list and report object. When the form is shown, Main copies those
' controls' values into fields on the UI thread and starts the worker, and justDo passes them to
' the report object and runs it. lblLabel's text is the only state the worker and the timer share:
' justDo sets "End" and Timer1_Tick closes the form when it sees it.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Threading
Imports LorviRix

Public Class frmMovementLoading

#Region "Declare Variable "
    Private rdbYearToDate As TSi_RadioButton
    Private rdbYearly As TSi_RadioButton
    Private rdbQuarter As TSi_RadioButton
    Private rdbMonth As TSi_RadioButton
    Private rdbOption As TSi_RadioButton
    Private rdbWarrant As TSi_RadioButton
    ''' <summary>
    ''' Declared As Object, so each property and method used on it in justDo is resolved at run
    ''' time.
    ''' </summary>
    Private clsPreReport As Object
    Private dtblYear As DataTable
    Private txtCuStart As System.Windows.Forms.TextBox
    Private txtCuEnd As System.Windows.Forms.TextBox
    Private txtCuReport As System.Windows.Forms.TextBox
    Private txtCoStart As System.Windows.Forms.TextBox
    Private txtCoEnd As System.Windows.Forms.TextBox
    Private txtCoReport As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Layout depends on year-to-date mode: there it holds current ID, description and year-to-date
    ''' ID at 0 to 2 and the corresponding year's at 3 to 5; otherwise the current pair is at 0 to 1
    ''' and the corresponding pair at 2 to 3.
    ''' </summary>
    Private arList As ArrayList
    Private intPnL As Short
    ''' <summary>
    ''' A Thread can be started only once, so each instance of this form runs the report a single
    ''' time.
    ''' </summary>
    Private thread As New System.Threading.Thread(AddressOf justDo)
    Private lblLabel As New Label()
    Private blnYearToDate, blnYearly, blnQuarter, blnMonth, blnOption, blnWarrant As Boolean
    Private strCuStart, strCuEnd, strCuReport, strCoStart, strCoEnd, strCoReport As String
#End Region

#Region "Consructor "

    ''' <summary>
    ''' The controls are stored, not read; their values are taken later in Main, when the form is
    ''' shown.
    ''' </summary>
    Public Sub New(ByVal objChkYearToDate As TSi_RadioButton, ByVal objChkYear As TSi_RadioButton, ByVal objChkQuarter As TSi_RadioButton, ByVal objChkMonth As TSi_RadioButton, ByVal objChkOption As TSi_RadioButton, ByVal objChkWarrant As TSi_RadioButton, ByVal objPreReport As Object, ByVal objDataTable As DataTable, ByVal objCuStartText As TextBox, ByVal objCuEndText As TextBox, ByVal objCuReportText As TextBox, ByVal objCoStartText As TextBox, ByVal objCoEndText As TextBox, ByVal objCoReportText As TextBox, ByVal arSelectedYrID As ArrayList, ByVal intPnLReportType As Short)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        rdbYearToDate = objChkYearToDate
        rdbYearly = objChkYear
        rdbQuarter = objChkQuarter
        rdbMonth = objChkMonth
        rdbOption = objChkOption
        rdbWarrant = objChkWarrant
        clsPreReport = objPreReport
        dtblYear = objDataTable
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

#Region "Read Label Form Thread And Stop Time "

    Private Sub frmMovementLoading_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' Set before the worker starts, so the timer cannot take the initial text as the finished
        ' signal.
        lblLabel.Text = "Start"
        Call Main()
        Timer1.Start()
        Timer1.Enabled = True

    End Sub


#End Region

    Private Sub Main()
        ' Values are copied here on the UI thread so the worker never reads the controls directly.
        blnYearToDate = rdbYearToDate.Checked
        blnYearly = rdbYearly.Checked
        blnQuarter = rdbQuarter.Checked
        blnMonth = rdbMonth.Checked
        blnOption = rdbOption.Checked
        blnWarrant = rdbWarrant.Checked
        strCuStart = txtCuStart.Text
        strCuEnd = txtCuEnd.Text
        strCuReport = txtCuReport.Text
        strCoStart = txtCoStart.Text
        strCoEnd = txtCoEnd.Text
        strCoReport = txtCoReport.Text
        thread.Start()
    End Sub
    Private Sub justDo()
        Try
        With clsPreReport
            ' If none of the four period options is checked, ReportMode is left as the report
            ' object already had it.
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
            .CurrentYearReportDate = strCuReport
            If blnYearToDate = True Then
                .CurrentYearId = arList(0)
                .CurrentYearDesc = arList(1)
                .CurrentYearToDateID = arList(2)
            Else
                .CurrentYearId = arList(0)
                .CurrentYearDesc = arList(1)
            End If
            .PnLRecordType = intPnL
            ' The corresponding-year values are passed only when the two start dates differ as
            ' dates.
            If CDate(strCuStart) <> CDate(strCoStart) Then
                .CorrespondYearStartDate = strCoStart
                .CorrespondYearEndDate = strCoEnd
                .CorrespondYearReportDate = strCoReport
                If blnYearToDate = True Then
                    .CorrespondYearId = arList(3)
                    .CorrespondYearDesc = arList(4)
                    .CorrespondYearToDateID = arList(5)
                Else
                    .CorrespondYearId = arList(2)
                    .CorrespondYearDesc = arList(3)
                End If
            End If
            ' As with ReportMode, reportType is left unchanged when neither option is checked.
            If blnOption = True Then
                .reportType = FinancialYearVariance.ReporType.OptionType
            ElseIf blnWarrant = True Then
                .reportType = FinancialYearVariance.ReporType.WarrantType
            End If
            ' Unlike the check above, this compares the raw texts, so two differently written
            ' forms of the same date give 2 years.
            If strCuStart <> strCoStart Then
                .YearsInReport = 2
            Else
                .YearsInReport = 1
            End If
            .main()
        End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, strErrorMsgTitle)
        Finally
            ' Runs on success and on failure, so the polling timer always gets its signal to close
            ' the form.
            lblLabel.Text = "End"
        End Try

    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' lblLabel is never shown. Its Text acts as a flag: "Start" is set before the worker
        ' starts, and justDo sets "End" once the report has been produced or has failed. The
        ' timer keeps polling until that change is seen.
        If lblLabel.Text <> "Start" Then
            Timer1.Stop()
            Timer1.Enabled = False
            ' Abort is called only after justDo has already set "End", just before the form
            ' closes.
            thread.Abort()
            Me.Close()
        End If

    End Sub
End Class
