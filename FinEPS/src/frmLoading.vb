''' <summary>
''' Runs a report on a background thread while this form is shown, then closes the form when the
''' report finishes. The constructor keeps the caller's radio buttons, text boxes, year table,
''' selected-year list and option codes. On Shown, Main copies the checked states and texts into
''' fields on the UI thread and then starts the thread that runs justDo. justDo sets up the report
''' object through late binding and calls its main. lblLabel serves as a flag shared with Timer1: it
''' reads "Start" while the work runs and "End" once justDo returns or fails, and the timer's tick
''' handler then closes the form.
''' </summary>
Public Class frmLoading
    Private rdbYearToDate As LorviRix.TeldeVia_RadioButton
    Private rdbYearly As LorviRix.TeldeVia_RadioButton
    Private rdbQuarter As LorviRix.TeldeVia_RadioButton
    Private rdbMonth As LorviRix.TeldeVia_RadioButton
    ''' <summary>
    ''' The report object is typed Object, so every property set in justDo is resolved at run time
    ''' on whatever object the caller passed in.
    ''' </summary>
    Private clsPreReport As Object
    Private dtblYear As DataTable
    Private txtCuStart As TextBox
    Private txtCuEnd As TextBox
    Private txtCuReport As TextBox
    Private txtCoStart As TextBox
    Private txtCoEnd As TextBox
    Private txtCoReport As TextBox
    ''' <summary>
    ''' Layout of arList: index 0 is the current year ID and 1 its description. In year-to-date
    ''' mode, 2 is the current to-date ID and 3 to 5 are the corresponding year's ID, description
    ''' and to-date ID. In the other modes, 2 and 3 are the corresponding year's ID and description.
    ''' </summary>
    Private arList As ArrayList
    Private intMrkPrice As Int16
    Private intPnL As Int16
    Private intMrkPriceCal As Int16
    Private intRIConvSecurities As Int16
    Private intSplitPeriod As Int16
    Private blnYearToDate As Boolean
    Private blnYearly As Boolean
    Private blnQuarter As Boolean
    Private blnMonth As Boolean
    Private strCuStart As String
    Private strCuEnd As String
    Private strCuReport As String
    Private strCoStart As String
    Private strCoEnd As String
    Private strCoReport As String

    ''' <summary>
    ''' The thread is created once for each form and can be started only once, so Main must run only
    ''' once per instance.
    ''' </summary>
    Private thread As New Threading.Thread(AddressOf justDo)
    Dim lblLabel As New Label

    Public Sub New(ByVal objChkYearToDate As LorviRix.TeldeVia_RadioButton, ByVal objChkYear As LorviRix.TeldeVia_RadioButton, ByVal objChkQuarter As LorviRix.TeldeVia_RadioButton, ByVal objChkMonth As LorviRix.TeldeVia_RadioButton, _
                  ByVal objPreReport As Object, ByVal objDataTable As DataTable, ByVal objCuStartText As TextBox, ByVal objCuEndText As TextBox, ByVal objCuReportText As TextBox, ByVal objCoStartText As TextBox, _
                  ByVal objCoEndText As TextBox, ByVal objCoReportText As TextBox, ByVal arSelectedYrID As ArrayList, ByVal intPnLReportType As Int16, ByVal intMrkPriceRecordType As Int16, ByVal intMrkPriceCalMethod As Int16, ByVal intImpactOfRIonConvSecurities As Int16, ByVal intRISplitPeriod As Int16)

        InitializeComponent()


        rdbYearToDate = objChkYearToDate
        rdbYearly = objChkYear
        rdbQuarter = objChkQuarter
        rdbMonth = objChkMonth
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
        intMrkPrice = intMrkPriceRecordType
        intMrkPriceCal = intMrkPriceCalMethod

        intRIConvSecurities = intImpactOfRIonConvSecurities
        intSplitPeriod = intRISplitPeriod

    End Sub

    Private Sub frmLoading_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The flag is set before the thread and timer start. Without it, the first tick would see
        ' the label's default empty text and close the form at once.
        lblLabel.Text = "Start"
        Main()
        Timer1.Start()
        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' The control values are copied here on the UI thread, so the worker reads plain fields
    ''' instead of touching the controls.
    ''' </summary>
    Private Sub Main()
        blnYearToDate = rdbYearToDate.Checked
        blnYearly = rdbYearly.Checked
        blnQuarter = rdbQuarter.Checked
        blnMonth = rdbMonth.Checked
        strCuStart = txtCuStart.Text
        strCuEnd = txtCuEnd.Text
        strCuReport = txtCuReport.Text
        strCoStart = txtCoStart.Text
        strCoEnd = txtCoEnd.Text
        strCoReport = txtCoReport.Text
        thread.Start()

    End Sub

    Private Sub justDo()
        Dim aryRow() As DataRow

        With clsPreReport
            Try
                ' If no radio button is checked, ReportMode keeps whatever value it already had.
                If blnYearToDate = True Then
                    .ReportMode = "YearToDate"
                ElseIf blnYearly = True Then
                    .ReportMode = "Yearly"
                ElseIf blnQuarter = True Then
                    .ReportMode = "Quarterly"
                ElseIf blnMonth = True Then
                    .ReportMode = "Monthly"
                End If

                ' CDate parses the text using the current culture. Text that cannot be parsed
                ' throws; the Catch shows the message and still sets the flag to "End", so the
                ' form closes.
                .CurrentYearStartDate = Format$(CDate(strCuStart), strDateFormat)
                .CurrentYearEndDate = Format$(CDate(strCuEnd), strDateFormat)
                .CurrentYearReportDate = Format$(CDate(strCuReport), strDateFormat)

                If blnYearToDate = True Then
                    .CurrentYearId = arList.Item(0)
                    .CurrentYearDesc = arList.Item(1)
                    .CurrentYearToDateID = arList.Item(2)
                Else
                    .CurrentYearId = arList.Item(0)
                    .CurrentYearDesc = arList.Item(1)
                End If

                .PnLRecordType = intPnL
                .MarketPriceRecordType = intMrkPrice
                .MarketPriceCalculateMethod = intMrkPriceCal

                .RIImpactOnConvertibleSecurities = intRIConvSecurities
                .RISplitOnPeriod = intSplitPeriod

                ' The ID is joined into the filter text, so an ID of 7 gives "ID = 7". The tax
                ' rate is set only when a matching row exists; otherwise the earlier value stays.
                aryRow = dtblYear.Select("ID = " & arList.Item(0))
                If aryRow.Length > 0 Then
                    .CurrentYearTaxRate = aryRow(0).Item("TaxRate")
                End If

                ' The two start dates are compared after formatting. If they differ, the
                ' corresponding year gets its own ID, description and tax rate. If they match,
                ' only the corresponding dates are set, and the current-year IDs and tax rate are
                ' assigned again.
                If Format$(CDate(strCuStart), strDateFormat) <> Format$(CDate(strCoStart), strDateFormat) Then

                    .CorrespondYearStartDate = Format$(CDate(strCoStart), strDateFormat)
                    .CorrespondYearEndDate = Format$(CDate(strCoEnd), strDateFormat)
                    .CorrespondYearReportDate = Format$(CDate(strCoReport), strDateFormat)

                    If blnYearToDate = True Then
                        .CorrespondYearId = arList.Item(3)
                        .CorrespondYearDesc = arList.Item(4)
                        .CorrespondYearToDateID = arList.Item(5)
                        aryRow = dtblYear.Select("ID = " & arList.Item(3))
                    Else
                        .CorrespondYearId = arList.Item(2)
                        .CorrespondYearDesc = arList.Item(3)

                        aryRow = dtblYear.Select("ID = " & arList.Item(2))
                    End If

                    If aryRow.Length > 0 Then
                        .CorrespondYearTaxRate = aryRow(0).Item("TaxRate")
                    End If

                Else
                    .CorrespondYearStartDate = Format$(CDate(strCoStart), strDateFormat)
                    .CorrespondYearEndDate = Format$(CDate(strCoEnd), strDateFormat)
                    .CorrespondYearReportDate = Format$(CDate(strCoReport), strDateFormat)

                    If blnYearToDate = True Then
                        .CurrentYearId = arList.Item(0)
                        .CurrentYearDesc = arList.Item(1)
                        .CurrentYearToDateID = arList.Item(2)
                    Else
                        .CurrentYearId = arList.Item(0)
                        .CurrentYearDesc = arList.Item(1)
                    End If

                    aryRow = dtblYear.Select("ID = " & arList.Item(0))
                    If aryRow.Length > 0 Then
                        .CurrentYearTaxRate = aryRow(0).Item("TaxRate")
                    End If

                End If

                ' The report runs on the worker thread. The flag changes to "End" only after main
                ' returns.
                .main()
                lblLabel.Text = "End"
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, strErrorMsgTitle)
                lblLabel.Text = "End"
            End Try
        End With
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Any text other than "Start" stops the timer, aborts the worker and closes the form.
        Select Case lblLabel.Text
            Case "Start"
            Case Else
                Timer1.Stop()
                Timer1.Enabled = False
                thread.Abort()
                Me.Close()
        End Select

    End Sub
End Class
