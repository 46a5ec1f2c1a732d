Imports System.Reflection

''' <summary>
''' Screens built from their class name as mdlMenu.ShowForm builds them. Their Load needs a
''' company database and is not run here.
''' </summary>
Public Class FinEPSDesignerTests

    Private Shared Function NewScreen(ByVal strFormName As String) As Form
        Dim strAssembly As String = GetType(FinEPS.frmMDI).Assembly.GetName.Name
        Return CType(AppDomain.CurrentDomain.CreateInstanceAndUnwrap(strAssembly, strAssembly & "." & strFormName), Form)
    End Function

    <Fact>
    Public Sub NotRedeemablePreferenceShareHasNoExpiry()
        Using frm As FinEPS.PrefFullMarketPriceFrm = NewScreen("PrefFullMarketPriceFrm")
            frm.cboRed.SelectedItem = "No"
            Assert.Equal(#12/31/2999#, frm.dtpExpiry.Value)
            Assert.False(frm.dtpExpiry.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub NotRedeemableLoanStockHasNoExpiry()
        Using frm As FinEPS.IssueConvLSFrm = NewScreen("IssueConvLSFrm")
            frm.cboRed.SelectedItem = "No"
            Assert.Equal(#12/31/2999#, frm.dtpExpiry.Value)
            Assert.False(frm.dtpExpiry.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub EachReportNodeOpensItsOwnReportDefinition()
        Using frm As FinEPS.RptParam = NewScreen("RptParam")
            ' As after a run: prepareReport leaves its results in objPreReport and enables the tree.
            GetType(FinEPS.RptParam).GetField("objPreReport", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, New FinEPS.clsPrepareReport)
            frm.TVRpt.Enabled = True
            Dim hTree As IntPtr = frm.TVRpt.Handle
            ' The report paths start at the test host's folder; the definitions that ship beside
            ' FinEPS.exe are copied beside the tests.
            Dim strProgramPath As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
            Dim lstReports As New List(Of String)
            For Each node As TreeNode In frm.TVRpt.Nodes
                frm.TVRpt.SelectedNode = node
                Dim strReport As String = frm.rptVwMain.LocalReport.ReportPath.Substring(Application.StartupPath.Length)
                Assert.True(IO.File.Exists(strProgramPath & strReport), node.Text & ": " & strReport)
                lstReports.Add(strReport)
            Next
            Assert.Equal(25, lstReports.Distinct.Count)
        End Using
    End Sub

End Class
