' STAND-IN for Microsoft.Reporting.WinForms (the report viewer control), which no package registry
' serves here and which is a renderer: it is not rebuilt. It holds only the members FinEPS calls.
' RefreshReport shows plainly what the report would show: its parameters, and the rows of each data
' source in a grid; where the report definition at ReportPath is missing it shows an error text, as
' the real viewer does. No RDLC layout is rendered.
Imports System.Collections.ObjectModel

Namespace Microsoft.Reporting.WinForms

    Public Enum ProcessingMode
        Local
        Remote
    End Enum

    Public Class ReportParameter
        Public Property Name As String
        Public Property Values As New System.Collections.Specialized.StringCollection

        Public Sub New(ByVal name As String, ByVal value As String)
            Me.Name = name
            Values.Add(value)
        End Sub
    End Class

    Public Class ReportDataSource
        Public Property Name As String
        Public Property Value As Object

        Public Sub New(ByVal name As String, ByVal dataSourceValue As DataTable)
            Me.Name = name
            Value = dataSourceValue
        End Sub
    End Class

    Public Class LocalReport
        Public Property ReportPath As String
        Public ReadOnly Property DataSources As New Collection(Of ReportDataSource)
        Public ReadOnly Property Parameters As New Dictionary(Of String, String)

        Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
            For Each rp As ReportParameter In parameters
                Me.Parameters(rp.Name) = If(rp.Values.Count > 0, rp.Values(0), Nothing)
            Next
        End Sub
    End Class

    Public Class ReportViewer
        Inherits UserControl

        Private lblHeader As New Label With {.Dock = DockStyle.Top, .AutoSize = True}
        Private pnlBody As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False}

        Public Property ProcessingMode As ProcessingMode
        Public Property LocalReport As New LocalReport
        Public Property ShowPrintButton As Boolean = True
        Public Property ShowExportButton As Boolean = True

        ''' <summary>The error text shown in place of the report, or Nothing.</summary>
        Public ReadOnly Property ErrorText As String
            Get
                Return If(LocalReport.ReportPath Is Nothing OrElse IO.File.Exists(LocalReport.ReportPath), Nothing, _
                    "An error occurred during local report processing." & vbCrLf & "The report definition for report '" & LocalReport.ReportPath & "' has not been specified")
            End Get
        End Property

        Public Sub New()
            Controls.Add(pnlBody)
            Controls.Add(lblHeader)
        End Sub

        Public Sub Reset()
            LocalReport = New LocalReport
            lblHeader.Text = ""
            pnlBody.Controls.Clear()
        End Sub

        Public Sub RefreshReport()
            pnlBody.Controls.Clear()
            If ErrorText IsNot Nothing Then
                lblHeader.Text = ErrorText
                Return
            End If
            lblHeader.Text = String.Join(vbCrLf, LocalReport.Parameters.Select(Function(p) p.Key & ": " & p.Value))
            For Each rds As ReportDataSource In LocalReport.DataSources
                pnlBody.Controls.Add(New Label With {.Text = rds.Name, .AutoSize = True})
                pnlBody.Controls.Add(New DataGridView With {.DataSource = rds.Value, .ReadOnly = True, .AllowUserToAddRows = False, .Width = Math.Max(200, Width - 30), .Height = Math.Max(120, Height - 80)})
            Next
        End Sub

    End Class

End Namespace
