''' <summary>
''' Prepares one other listing report for frmOtherListingRpt: frmOtherListingRptLoading sets the
''' choice below and calls main, which hands it to the module of the report's mode.
''' </summary>
Public Class clsOtherListingRpt
    ''' <summary>"Setup", "Issuance", "Conversion" or "Transaction".</summary>
    Public ReportMode As String
    Public Report As Integer
    Public FiscalYear As Integer
    Public SubCategory As String
    Public PnLRecordType As Short
    Public dtblOtherListingReport As DataTable

    Public Sub main()
        Select Case ReportMode
            Case "Setup"
                dtblOtherListingReport = clsOtherLisRptSetup.SetupReport(Report)
            Case "Issuance"
                dtblOtherListingReport = clsOtherLisRptIssuance.IssuanceReport(Report)
            Case "Conversion"
                dtblOtherListingReport = clsOtherListingRptConversion.ConversionReport(Report, FiscalYear)
            Case "Transaction"
                dtblOtherListingReport = clsOtherListingRptTransaction.TransactionReport(Report, FiscalYear, SubCategory, PnLRecordType)
        End Select
    End Sub
End Class
