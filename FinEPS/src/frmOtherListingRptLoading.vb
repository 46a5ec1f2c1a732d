' Runs a report object's main on a background thread while this form is open, then closes the form
' when that work ends. The constructor stores the report settings. The Shown handler starts the
' thread and a timer. The worker copies the settings onto the report object and calls its main,
' then sets the label text that the timer polls.
Imports System.Threading

Public Class frmOtherListingRptLoading
    Dim strType As String
    Dim strSub As String
    Dim intReport As Integer
    Dim intFiscal As Integer
    Dim intPnL As Int16
    ''' <summary>
    ''' This field is declared without a type, so it is Object and the members set in JustDo are
    ''' resolved at run time.
    ''' </summary>
    Dim clsPreReport
    ''' <summary>
    ''' The thread is created along with the form, so it can be started once per form instance.
    ''' </summary>
    Dim thread As New System.Threading.Thread(AddressOf JustDo)
    Dim lblLabel As New Label

    Public Sub New(ByVal objString As String, _
                    ByVal objIntReport As Integer, _
                    ByVal objIntFiscal As Integer, _
                    ByVal objStrSub As String, _
                    ByVal intPnLReportType As Int16, ByVal objPreReport As Object)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        strType = objString
        intReport = objIntReport
        intFiscal = objIntFiscal
        strSub = objStrSub
        clsPreReport = objPreReport
        intPnL = intPnLReportType
    End Sub

    Private Sub frmOtherListingRptLoading_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' The label's text starts out empty, which would already satisfy the timer's "not Start"
        ' test. Setting it before the timer starts stops the form from closing at once.
        lblLabel.Text = "Start"
        Main()
        Timer.Start()
        Timer.Enabled = True
    End Sub

    Private Sub Main()
        thread.Start()
    End Sub
    Private Sub JustDo()
        Try
        With clsPreReport
            .ReportMode = strType
            .Report = intReport
            .FiscalYear = intFiscal
            .SubCategory = strSub
            .PnLRecordType = intPnL
            .main()
        End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, strErrorMsgTitle)
        Finally
            ' This is set in Finally, so a failed report also ends the wait and closes the form.
            lblLabel.Text = "End"
        End Try
    End Sub

    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' lblLabel is never shown; its text is the completion flag. JustDo changes it from "Start"
        ' once the report object's main returns or fails, so the form closes after that.
        If lblLabel.Text <> "Start" Then
            Timer.Stop()
            Timer.Enabled = False
            thread.Abort()
            Me.Close()
        End If
    End Sub
End Class
