Partial Public Class IssueConvLSFrm
    ''' <summary>
    ''' intMode picks the branch in btnSave_Click: md_Insert adds a new LoanStock row with its
    ''' ratios, and md_Update rewrites the row selected in dgvLoanStock.
    ''' </summary>
    Dim intMode As Integer = EPSLibrary.FormMode.md_Insert
    Dim intInitStartLocationX As Integer = 11
    Dim intInitStartLocationY As Integer = 33
    Dim intGapX As Integer = 116
    Dim intGapY As Integer = 30
    ''' <summary>
    ''' ITransaction holds the transaction that each save path opens; every statement of one save
    ''' runs under it until Commit or Rollback.
    ''' </summary>
    Dim ITransaction As IDbTransaction
    ''' <summary>
    ''' intStartIndex is the number of conversion-period rows on the form, because the save loops
    ''' run from 1 to this value.
    ''' </summary>
    Dim intStartIndex As Integer = 1
    Dim intSclick As Integer = 0
    Dim ReadInterest As Decimal
    Dim intRatioID As Integer
    ''' <summary>
    ''' htbl maps a control name joined with a row number, such as "txtNoPS" &amp; 2, to that row's
    ''' control.
    ''' </summary>
    Dim htbl As New Hashtable
    ''' <summary>
    ''' stack holds the LoanStockRatio IDs of periods removed on the form, and the update save pops
    ''' each one and deletes it.
    ''' </summary>
    Dim stack As New Stack

    Dim db_conn As New constr
    ''' <summary>
    ''' Runs on every construction of the form, before the constructor body and InitializeComponent.
    ''' </summary>
    Dim strSecurities As Object() = EPSLibrary.LoginAction("IssueLs")

    Dim clsCommon As New clsIssuePrefLoanStock

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
