Imports Microsoft.Reporting.WinForms

''' <summary>
''' Market Price Listing Report: the daily market prices of a date range, one line a day, laid out
''' by clsListingPrepareReport and shown in the report viewer.
''' </summary>
Public Class frmListingDaily

    Dim objPreReport As clsListingPrepareReport

    Private Sub frmListingDaily_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        DisableReportViewer()

    End Sub

    ''' <summary>
    ''' Called on every change of the range, so a displayed report always matches the dates shown.
    ''' </summary>
    Private Sub DisableReportViewer()
        With rptVw
            .Reset()
            .RefreshReport()
            .Enabled = False
        End With
    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged, dtpEnd.ValueChanged

        Call DisableReportViewer()

    End Sub

    Private Sub btnDisplayReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplayReport.Click

        If CDate(dtpEnd.Text) < CDate(dtpStart.Text) Then
            MsgBox(clsErrorMsg.strClsErrorMsgMPEndDate, MsgBoxStyle.Exclamation, strErrorMsgTitle)
        Else
            Call prepareReport()
        End If

    End Sub

    Private Sub prepareReport()

        objPreReport = New clsListingPrepareReport

        Try

            With objPreReport
                .Table = clsLibrary.dtblMain("SELECT PriceDate, TradingDay, MarketPrice FROM MarketPriceDaily WHERE PriceDate >= ? AND PriceDate <= ? ORDER BY PriceDate", CDate(dtpStart.Text), CDate(dtpEnd.Text))
                .StartDate = dtpStart.Text
                .EndDate = dtpEnd.Text
                .Main()
            End With

            Call reportViewer("rptListingDaily.rdlc", "FinEPS Market Price Listing Report")

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
        End Try

    End Sub

    ''' <summary>
    ''' The rdlc defines the dataset "ds_dtMarketPrice" and the parameters "ReportName" and
    ''' "CompanyName".
    ''' </summary>
    Private Sub reportViewer(ByVal strRdlc As String, ByVal strReportName As String)

        Dim rptParam(1) As ReportParameter

        With rptVw
            .Reset()
            .ProcessingMode = ProcessingMode.Local

            ' Trial builds can view reports but cannot print or export them.
            If blnTrialVersion = True Then
                .ShowPrintButton = False
                .ShowExportButton = False
            Else
                .ShowPrintButton = True
                .ShowExportButton = True
            End If

            .LocalReport.ReportPath = Application.StartupPath & "\rdlc\Market Price Listing Report\" & strRdlc

            rptParam(0) = New ReportParameter("ReportName", strReportName)
            rptParam(1) = New ReportParameter("CompanyName", strCompanyName)

            .LocalReport.SetParameters(rptParam)

            .LocalReport.DataSources.Add(New ReportDataSource("ds_dtMarketPrice", objPreReport.dtblListing))
            .RefreshReport()

            .Enabled = True

        End With

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Call closeForm(Me)

    End Sub
End Class
