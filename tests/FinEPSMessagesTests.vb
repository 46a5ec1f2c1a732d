Imports FinEPS

Public Class FinEPSMessagesTests

    ''' <summary>
    ''' The warning shown after a save lists each kind of later event from CountRevised's count
    ''' table that still has to be revised, and leaves out the kinds with no event.
    ''' </summary>
    <Fact>
    Public Sub NonRevisedMessageListsOnlyTheKindsWithEvents()
        Dim dtbl As New DataTable
        dtbl.Columns.Add("CountNo", GetType(Integer))
        dtbl.Columns.Add("Type", GetType(String))
        dtbl.Rows.Add(2, "Bonus Issue")
        dtbl.Rows.Add(0, "Share Split")
        dtbl.Rows.Add(0, "Reverse Share Split")
        dtbl.Rows.Add(1, "Right Issue")

        Dim strMsg As String = clsErrorMsg.errorMsgNonRevised(dtbl)

        Assert.Contains("Bonus Issue (2)", strMsg)
        Assert.Contains("Right Issue (1)", strMsg)
        Assert.DoesNotContain("Share Split", strMsg)
    End Sub

    ''' <summary>An issuance report number that no selector serves gives the module's empty table.</summary>
    <Fact>
    Public Sub OtherListingWithUnknownReportGivesAnEmptyTable()
        Dim rpt As New clsOtherListingRpt With {.ReportMode = "Issuance", .Report = 99}
        rpt.main()
        Assert.NotNull(rpt.dtblOtherListingReport)
        Assert.Equal(0, rpt.dtblOtherListingReport.Rows.Count)
    End Sub

End Class
