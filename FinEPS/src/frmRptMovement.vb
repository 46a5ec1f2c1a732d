''' <summary>
''' Movements in Option/Warrant: the frmRptExercise screen on which frmMovementLoading runs
''' clsMovementPrepareReport, and dtblReport is shown in the viewer.
''' </summary>
Public Class frmRptMovement
    Inherits frmRptExercise

    Public Sub New()
        MyBase.New()
        strRightCode = "MovementReport"
        strReportFile = "rptMovement.rdlc"
        strOptionTitle = "FinEPS Movement in Option Report"
        strWarrantTitle = "FinEPS Movement in Warrant Report"
        strDataSource = "ds_dtblMovementReport"
        Me.Name = "frmRptMovement"
        Me.Text = "Movement in option/warrant"
    End Sub

    Protected Overrides Function LoadReport() As DataTable
        Dim objPreReport As New clsMovementPrepareReport
        ' ShowDialog returns once the loader's thread has run Main, so dtblReport is ready.
        Dim objLoading As New frmMovementLoading(rdbYearToDate, rdbYearly, rdbQuarter, rdbMonth, rdbOption, rdbWarrant, objPreReport, dtYear, _
                                                 cuStartDate, cuEndDate, cuReportDate, coStartDate, coEndDate, coReportDate, arSelectedYrID, intPnLReportType)
        objLoading.ShowDialog()
        objLoading.Dispose()
        Return objPreReport.dtblReport
    End Function

End Class
