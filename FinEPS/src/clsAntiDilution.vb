' Finds the preference shares (TypeOfShareID 9), loan stock (11) and options (15 or 16)
' outstanding in the current year, and also in the corresponding year when YearsInReport is above
' 1, along with their conversions and redemptions in those periods, and carries each row through
' to an anti-dilution result. main drives the run: retrieveData fills dtAntiDilution with one
' UNION query, rows with nothing outstanding are dropped, and then either clsAntidilutionRI takes
' the table or this class adds result columns and fills them. The steps share dtAntiDilution and
' the settings in lRptParam, and they must run in order because day counts, prices and ratios,
' earnings, EPS, ranking and the final test each read columns that earlier steps wrote. Earnings
' come from two side tables, dtTransEarning and dtShareEarning, which are loaded just before they
' are read.
Imports System.Data.OleDb
Imports FinEPS.clsLibrary
''' <summary>
''' Build it with the report, full market price and P&amp;L objects, call main, then read
''' AntiDilutionResult.
''' </summary>
Public Class clsAntiDilution
#Region " Class Variables"
    ''' <summary>
    ''' Working table with one row per instrument outstanding in a report year plus one row per
    ''' conversion or redemption dated in that year; retrieveData replaces it, and each later step
    ''' adds or fills columns in place.
    ''' </summary>
    Private dtAntiDilution As DataTable
    Private dtTransEarning As DataTable		' Holds the PaymentAmt and DiscountAmt occured in a particular year (based on Dividend Payment Module)
    Private dtShareEarning As DataTable		' Holds the Dividend and Discount occured in a particular year (based on Dividend Payment Module)
    Private sqlStr As String
    Private appendStr As String
    ''' <summary>
    ''' Report settings such as period dates, period IDs, ReportMode, YearsInReport and the RI
    ''' flags; the instance created here is replaced by the one passed to New.
    ''' </summary>
    Private lRptParam As New clsPrepareReport
    Private lobjFMP As clsFullMarketPrice
    Private lobjPNL As clsPnL
    Private objDataTable As New BuildDataTable

    Private CRYLastRevisedShareId As Integer
    Private PRYLastRevisedShareId As Integer
    Private CRYLastRevisedShareDate As Date
    Private PRYLastRevisedShareDate As Date

    Private LastRevIdPriorCRY As Integer
    Private LastRevIdPriorPRY As Integer
    Private LastRevPriorCRYDate As Date
    Private LastRevPriorPRYDate As Date

    Private CRAvgPr As Decimal
    Private PrAvgPr As Decimal
    ''' <summary>
    ''' Copy of lRptParam.intRICount taken in New; a value set on the report object after
    ''' construction is not seen here.
    ''' </summary>
    Private intRICount As Integer
#End Region
#Region " Class Properties"
    ''' <summary>
    ''' Returns whatever main left in dtAntiDilution: Nothing before main has run, the filtered
    ''' query rows as handed over when the RI path is taken, and the table with its result columns
    ''' filled otherwise.
    ''' </summary>
    Public ReadOnly Property AntiDilutionResult() As DataTable
        Get
            Return dtAntiDilution
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The arguments are declared ByRef but are only read; the fields end up referring to the
    ''' caller's objects.
    ''' </summary>
    Public Sub New(ByRef objPrepareReport As clsPrepareReport, ByRef objFMP As clsFullMarketPrice, ByRef objPNL As clsPnL)
        lRptParam = objPrepareReport
        lobjFMP = objFMP
        lobjPNL = objPNL

        ' Integer is a value type, so this copies the count at construction time instead of
        ' linking the field to the report object.
        intRICount = lRptParam.intRICount
    End Sub
    ''' <summary>
    ''' Runs the whole calculation. An empty query result skips every later step, so no result
    ''' columns are added. When RI rows exist and RISplitOnPeriod is 0, the filtered table and its
    ''' last row index go to clsAntidilutionRI and none of this class's calculation steps run; in
    ''' every other case the result columns are added and filled here.
    ''' </summary>
    Public Sub main()
        Dim objAdinRI As clsAntidilutionRI
        Dim intEnd As Integer

        retrieveData()
        If dtAntiDilution.Rows.Count > 0 Then
            ' Must run before intEnd is taken and before RowNo is numbered, so that both reflect
            ' the filtered rows.
            removeShareBalanceLessThanZero()

            ' And evaluates both tests, unlike AndAlso; when intRICount is 0 the local path is
            ' used whatever RISplitOnPeriod holds.
            If intRICount > 0 And lRptParam.RISplitOnPeriod = 0 Then
                '	it is for RI Calculation PY Data
                intEnd = dtAntiDilution.Rows.Count - 1
                ' intEnd is the last valid row index after filtering, for example 7 when 8 rows
                ' remain.
                objAdinRI = New clsAntidilutionRI(lRptParam, intEnd)
                objAdinRI.main(dtAntiDilution, intRICount)

            Else
                '	add result columns to a work datatable
                AddXtraColToDtAntiDilution()

                '	update dtAntiDilution if record is existed else just return.
                UpdateDtAntiDilution(intRICount)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds one UNION query over the share, loan stock and option tables, repeating each block
    ''' with the corresponding year's dates when YearsInReport is above 1. The
    ''' outstanding-instrument blocks return one row per instrument alive in the year. The
    ''' transaction blocks return one row per conversion or redemption dated in the year. Every
    ''' block returns the same eleven columns in the same order, which UNION requires.
    ''' </summary>
    Private Sub retrieveData()
        sqlStr = ""
        ' startDateStr holds the current year's end date as a #dd MMM yyyy# literal and caps
        ' TransDate on current-year outstanding rows; endDateStr does the same with the
        ' corresponding year's end date.
        Dim startDateStr As String = "#" & Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & "#"
        ' In the first block, TransDate is the earlier of ExpiryDate and the year end. conversion
        ' and Redempted sum PrefTrans and PrefRedemption up to the year end, and iif(isNull(...))
        ' turns an empty sum into 0. balance is TransAmt less both; for example, 1,000 shares with
        ' 300 converted and 200 redeemed leave 500. The WHERE clause keeps shares issued by the
        ' year end that expire on or after the year start, so the capped TransDate always falls
        ' inside the year.
        Dim endDateStr As String = "#" & Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & "#"
        '	for OustandPrefShare
        sqlStr = "SELECT PrefShare.ID AS TransId, iif(PrefShare.ExpiryDate >" & _
                    startDateStr & "," & startDateStr & _
                    ",PrefShare.ExpiryDate) AS TransDate, " & _
                      "PrefShare.NoOfShares AS TransAmt, " & _
                      "PrefShare.TypeOfShareID AS TransType, " & _
                      "PrefShare.ID AS ShareId, " & _
                      "SubCategory.Name AS ShareCategory, " & _
                      "PrefShare.ExpiryDate AS ShareExpiryDate, " & _
                      "PrefShare.IssueDate AS ShareIssueDate, " & _
                      "(SELECT iif(isNull(sum(PrefTrans.NoOfPrefShares)),0,sum(PrefTrans.NoOfPrefShares)) from PrefTrans where " & _
                               "PrefTrans.PresShareID =  PrefShare.ID And " & _
                               "PrefTrans.TransDate<= #" & Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & "# ) AS conversion, " & _
                               "(Select iif(isNull(sum(NOOfPrefShares)),0,sum(NoOfPrefShares)) from PrefRedemption where  " & _
                               "PrefRedemption.PresShareID = PrefShare.ID And " & _
                               "PrefRedemption.TransDate<= #" & Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & "#) AS Redempted, " & _
                      "(TransAmt-conversion-Redempted) AS balance " & _
                      "FROM PrefShare INNER JOIN SubCategory ON PrefShare.SubCategoryID=SubCategory.ID " & _
                      "WHERE(((PrefShare.IssueDate) <= #" & _
                      Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & _
                      "#) And ((PrefShare.ExpiryDate) >= #" & _
                      Format(lRptParam.CurrentYearStartDate, "dd MMM yyyy") & _
                      "#)) and PrefShare.TypeOfShareID = 9 ; "

        ' Same outstanding preference share block, evaluated against the corresponding year's
        ' start and end dates.
        If lRptParam.YearsInReport > 1 Then
            sqlStr &= "union " & _
                         "SELECT PrefShare.ID AS TransId, iif(PrefShare.ExpiryDate >" & endDateStr & "," & endDateStr & ",PrefShare.ExpiryDate)  AS TransDate, " & _
                          "PrefShare.NoOfShares AS TransAmt, " & _
                          "PrefShare.TypeOfShareID AS TransType, " & _
                          "PrefShare.ID AS ShareId, " & _
                          "SubCategory.Name AS ShareCategory, " & _
                          "PrefShare.ExpiryDate AS ShareExpiryDate, " & _
                          "PrefShare.IssueDate AS ShareIssueDate, " & _
                          "(SELECT iif(isNull(sum(PrefTrans.NoOfPrefShares)),0,sum(PrefTrans.NoOfPrefShares)) from PrefTrans where " & _
                                  "PrefTrans.PresShareID =  PrefShare.ID And " & _
                                  "PrefTrans.TransDate<= #" & Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & "# ) AS conversion, " & _
                          "(Select iif(isNull(sum(NOOfPrefShares)),0,sum(NoOfPrefShares)) from PrefRedemption where  " & _
                                  "PrefRedemption.PresShareID = PrefShare.ID And " & _
                                  "PrefRedemption.TransDate<= #" & Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & "#) AS Redempted, " & _
                          "(TransAmt-conversion-Redempted) AS balance " & _
                          "FROM PrefShare INNER JOIN SubCategory ON PrefShare.SubCategoryID=SubCategory.ID " & _
                          "WHERE(((PrefShare.IssueDate) <= #" & Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & "#) " & _
                           "And ((PrefShare.ExpiryDate) >= #" & Format(lRptParam.CorrespondYearStartDate, "dd MMM yyyy") & "#)) " & _
                           "and PrefShare.TypeOfShareID = 9 ; "
        End If

        '	for PrefTrans conversion and PrefRedemption
        sqlStr &= "union " & _
                     "SELECT PrefTrans.ID AS TransId, PrefTrans.TransDate AS TransDate, " & _
                      "PrefTrans.NoOfPrefShares AS TransAmt, " & _
                      "PrefTrans.TypeOfShareID AS TransType, " & _
                      "PrefShare.ID AS ShareId, " & _
                      "SubCategory.Name AS ShareCategory, " & _
                      "PrefShare.ExpiryDate AS ShareExpiryDate, " & _
                      "PrefShare.IssueDate AS ShareIssueDate, " & _
                      "0 AS conversion, " & _
                      "0 AS Redempted, " & _
                      "(TransAmt-conversion-Redempted) AS balance " & _
                     "FROM ((PrefTrans INNER JOIN PrefShare ON PrefTrans.PresShareID = PrefShare.ID) INNER JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) " & _
                     "WHERE(PrefTrans.TransDate <= #" & _
                              Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & _
                              "#) and (PrefTrans.TransDate > #" & _
                              Format(lRptParam.CurrentYearStartDate, "dd MMM yyyy") & _
                              "#) UNION " & _
                    "SELECT PrefRedemption.ID AS TransId, PrefRedemption.TransDate AS TransDate, " & _
                     "PrefRedemption.NoOfPrefShares AS TransAmt, " & _
                      "PrefRedemption.TypeOfShareID AS TransType, " & _
                      "PrefShare.ID AS ShareId, " & _
                      "SubCategory.Name AS ShareCategory, " & _
                      "PrefShare.ExpiryDate AS ShareExpiryDate, " & _
                      "PrefShare.IssueDate AS ShareIssueDate, " & _
                      "0 AS conversion, " & _
                      "0 AS Redempted, " & _
                      "(TransAmt-conversion-Redempted) AS balance " & _
                      "FROM PrefRedemption LEFT JOIN (PrefShare LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PrefRedemption.PresShareID = PrefShare.ID  " & _
                      "WHERE PrefRedemption.TransDate <= #" & _
                            Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & _
                            "# and PrefRedemption.TransDate > #" & _
                            Format(lRptParam.CurrentYearStartDate, "dd MMM yyyy") & _
                            "# and  PrefShare.TypeOfShareID = 9 "

        ' Transaction rows, both here and in the current-year block above, carry conversion and
        ' Redempted of 0, so balance equals TransAmt, and ShareId holds the parent instrument's
        ' ID. Preference redemptions use a LEFT JOIN, but the PrefShare.TypeOfShareID = 9 test
        ' still drops any redemption whose parent is missing or of another type.
        If lRptParam.YearsInReport > 1 Then
            ' In this block, PrefTrans rows dated exactly on the corresponding year start are
            ' included (>=); the other transaction blocks start strictly after the start date.
            sqlStr &= "union SELECT PrefTrans.ID AS TransId, PrefTrans.TransDate AS TransDate, " & _
                      "PrefTrans.NoOfPrefShares AS TransAmt, " & _
                      "PrefTrans.TypeOfShareID AS TransType, " & _
                      "PrefShare.ID AS ShareId, " & _
                      "SubCategory.Name AS ShareCategory, " & _
                      "PrefShare.ExpiryDate AS ShareExpiryDate, " & _
                      "PrefShare.IssueDate AS ShareIssueDate, " & _
                      "0 AS conversion, " & _
                      "0 AS Redempted, " & _
                      "(TransAmt-conversion-Redempted) AS balance " & _
                     "FROM ((PrefTrans INNER JOIN PrefShare ON PrefTrans.PresShareID = PrefShare.ID) INNER JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) " & _
                     "WHERE(PrefTrans.TransDate <= #" & _
                              Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & _
                              "#) and (PrefTrans.TransDate >= #" & _
                              Format(lRptParam.CorrespondYearStartDate, "dd MMM yyyy") & _
                              "#) UNION " & _
                    "SELECT PrefRedemption.ID AS TransId, PrefRedemption.TransDate AS TransDate, " & _
                     "PrefRedemption.NoOfPrefShares AS TransAmt, " & _
                      "PrefRedemption.TypeOfShareID AS TransType, " & _
                      "PrefShare.ID AS ShareId, " & _
                      "SubCategory.Name AS ShareCategory, " & _
                      "PrefShare.ExpiryDate AS ShareExpiryDate, " & _
                      "PrefShare.IssueDate AS ShareIssueDate, " & _
                      "0 AS conversion, " & _
                      "0 AS Redempted, " & _
                      "(TransAmt-conversion-Redempted) AS balance " & _
                      "FROM PrefRedemption LEFT JOIN (PrefShare LEFT JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID) ON PrefRedemption.PresShareID = PrefShare.ID  " & _
                      "WHERE PrefRedemption.TransDate <= #" & _
                            Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & _
                            "# and PrefRedemption.TransDate > #" & _
                            Format(lRptParam.CorrespondYearStartDate, "dd MMM yyyy") & _
                            "# and  PrefShare.TypeOfShareID = 9 "
        End If

        '	for OustandLoanStock
        sqlStr &= "union " & _
                      "SELECT LoanStock.ID AS TransId, iif(LoanStock.ExpiryDate >" & startDateStr & "," & startDateStr & _
                          ",LoanStock.ExpiryDate)  AS TransDate, " & _
                       "LoanStock.FaceValue AS TransAmt, " & _
                        "LoanStock.TypeOfShareID AS TransType, " & _
                        "LoanStock.ID AS ShareId, " & _
                        "SubCategory.Name AS ShareCategory, " & _
                        "LoanStock.ExpiryDate AS ShareExpiryDate, " & _
                        "LoanStock.IssueDate AS ShareIssueDate, " & _
                        "(SELECT iif(isNull(sum(LoanStockTrans.NoOfLSShares)),0,sum(LoanStockTrans.NoOfLSShares)) from LoanStockTrans where " & _
                                     "LoanStockTrans.LoanStockID =  LoanStock.ID And " & _
                                     "LoanStockTrans.TransDate<= #" & Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & "# ) AS conversion, " & _
                               "(Select iif(isNull(sum(NoOfLoanStock)),0,sum(NoOfLoanStock)) from LoanStockRedemption where  " & _
                                    "LoanStockRedemption.LoanStockID = LoanStock.ID And " & _
                                    "LoanStockRedemption.TransDate<= #" & Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & "#) AS Redempted, " & _
                      "(TransAmt-conversion-Redempted) AS balance " & _
                      "FROM LoanStock INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID " & _
                      "WHERE (((LoanStock.TypeOfShareID)=11) AND ((LoanStock.ExpiryDate)>=#" & _
                      Format(lRptParam.CurrentYearStartDate, "dd MMM yyyy") & _
                      "#) AND ((LoanStock.IssueDate)<=#" & Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & _
                      "#));"

        ' Loan stock blocks take TransAmt from FaceValue, subtract the NoOfLSShares and
        ' NoOfLoanStock sums up to the period end, and select instruments with TypeOfShareID 11;
        ' this copy uses the corresponding year's dates.
        If lRptParam.YearsInReport > 1 Then
            sqlStr &= "union " & _
                      "SELECT LoanStock.ID AS TransId, iif(LoanStock.ExpiryDate >" & endDateStr & "," & endDateStr & _
                          ",LoanStock.ExpiryDate)  AS TransDate, " & _
                       "LoanStock.FaceValue AS TransAmt, " & _
                        "LoanStock.TypeOfShareID AS TransType, " & _
                        "LoanStock.ID AS ShareId, " & _
                        "SubCategory.Name AS ShareCategory, " & _
                        "LoanStock.ExpiryDate AS ShareExpiryDate, " & _
                        "LoanStock.IssueDate AS ShareIssueDate, " & _
                        "(SELECT iif(isNull(sum(LoanStockTrans.NoOfLSShares)),0,sum(LoanStockTrans.NoOfLSShares)) from LoanStockTrans where " & _
                                     "LoanStockTrans.LoanStockID =  LoanStock.ID And " & _
                                     "LoanStockTrans.TransDate<= #" & Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & "# ) AS conversion, " & _
                               "(Select iif(isNull(sum(NoOfLoanStock)),0,sum(NoOfLoanStock)) from LoanStockRedemption where  " & _
                                    "LoanStockRedemption.LoanStockID = LoanStock.ID And " & _
                                    "LoanStockRedemption.TransDate<= #" & Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & "#) AS Redempted, " & _
                      "(TransAmt-conversion-Redempted) AS balance " & _
                      "FROM LoanStock INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID " & _
                      "WHERE (((LoanStock.TypeOfShareID)=11) AND ((LoanStock.ExpiryDate)>=#" & _
                      Format(lRptParam.CorrespondYearStartDate, "dd MMM yyyy") & _
                      "#) AND ((LoanStock.IssueDate)<=#" & Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & _
                      "#));"
        End If

        '	for LoanStockTrans and LoanStockRedemption
        sqlStr &= "union " & _
                     "SELECT LoanStockTrans.ID AS TransId, LoanStockTrans.TransDate AS TransDate, " & _
                     "LoanStockTrans.NoOfLSShares AS TransAmt, " & _
                      "LoanStockTrans.TypeOfShareID AS TransType, " & _
                      "LoanStock.ID AS ShareId, " & _
                      "SubCategory.Name AS ShareCategory, " & _
                      "LoanStock.ExpiryDate AS ShareExpiryDate, " & _
                      "LoanStock.IssueDate AS ShareIssueDate, " & _
                      "0 AS conversion, " & _
                      "0 AS Redempted, " & _
                      "(TransAmt-conversion-Redempted) AS balance " & _
                     "FROM ((LoanStockTrans INNER JOIN LoanStock ON LoanStockTrans.LoanStockID = LoanStock.ID) INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) " & _
                     "WHERE(LoanStockTrans.TransDate <= #" & _
                     Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & _
                     "#) and (LoanStockTrans.TransDate > #" & _
                     Format(lRptParam.CurrentYearStartDate, "dd MMM yyyy") & _
                     "#)union " & _
                    "SELECT LoanStockRedemption.ID AS TransId, LoanStockRedemption.TransDate AS TransDate, " & _
                     "LoanStockRedemption.NoOfLoanStock AS TransAmt, " & _
                     "LoanStockRedemption.TypeOfShareID AS TransType, " & _
                     "LoanStock.ID AS ShareId, " & _
                     "SubCategory.Name AS ShareCategory, " & _
                     "LoanStock.ExpiryDate AS ShareExpiryDate, " & _
                     "LoanStock.IssueDate AS ShareIssueDate, " & _
                     "0 AS conversion, " & _
                     "0 AS Redempted, " & _
                      "(TransAmt-conversion-Redempted) AS balance " & _
                    "FROM LoanStockRedemption LEFT JOIN (LoanStock LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON LoanStockRedemption.LoanStockID = LoanStock.ID  " & _
                    "WHERE(LoanStockRedemption.TransDate <= #" & _
                         Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & _
                         "#) and (LoanStockRedemption.TransDate > #" & _
                         Format(lRptParam.CurrentYearStartDate, "dd MMM yyyy") & _
                         "#)"

        ' Loan stock redemptions are not filtered on the parent's TypeOfShareID, so the LEFT JOIN
        ' keeps a redemption whose LoanStock row is absent, with its share columns null.
        If lRptParam.YearsInReport > 1 Then
            sqlStr &= "union " & _
                       "SELECT LoanStockTrans.ID AS TransId, LoanStockTrans.TransDate AS TransDate, " & _
                       "LoanStockTrans.NoOfLSShares AS TransAmt, " & _
                      "LoanStockTrans.TypeOfShareID AS TransType, " & _
                      "LoanStock.ID AS ShareId, " & _
                      "SubCategory.Name AS ShareCategory, " & _
                      "LoanStock.ExpiryDate AS ShareExpiryDate, " & _
                      "LoanStock.IssueDate AS ShareIssueDate, " & _
                      "0 AS conversion, " & _
                      "0 AS Redempted, " & _
                      "(TransAmt-conversion-Redempted) AS balance " & _
                     "FROM ((LoanStockTrans INNER JOIN LoanStock ON LoanStockTrans.LoanStockID = LoanStock.ID) INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) " & _
                     "WHERE(LoanStockTrans.TransDate <= #" & _
                     Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & _
                     "#) and (LoanStockTrans.TransDate > #" & _
                     Format(lRptParam.CorrespondYearStartDate, "dd MMM yyyy") & _
                     "#)union " & _
                    "SELECT LoanStockRedemption.ID AS TransId, LoanStockRedemption.TransDate AS TransDate, " & _
                     "LoanStockRedemption.NoOfLoanStock AS TransAmt, " & _
                     "LoanStockRedemption.TypeOfShareID AS TransType, " & _
                     "LoanStock.ID AS ShareId, " & _
                     "SubCategory.Name AS ShareCategory, " & _
                     "LoanStock.ExpiryDate AS ShareExpiryDate, " & _
                     "LoanStock.IssueDate AS ShareIssueDate, " & _
                     "0 AS conversion, " & _
                     "0 AS Redempted, " & _
                      "(TransAmt-conversion-Redempted) AS balance " & _
                    "FROM LoanStockRedemption LEFT JOIN (LoanStock LEFT JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID) ON LoanStockRedemption.LoanStockID = LoanStock.ID  " & _
                    "WHERE(LoanStockRedemption.TransDate <= #" & _
                         Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & _
                         "#) and (LoanStockRedemption.TransDate > #" & _
                         Format(lRptParam.CorrespondYearStartDate, "dd MMM yyyy") & _
                         "#)"
        End If

        '	for OustandOptions
        sqlStr &= " UNION " & vbCrLf & _
                "SELECT Options.ID AS TransId, iif(Options.ExpiryDate >" & startDateStr & "," & startDateStr & _
                       ",Options.ExpiryDate) AS TransDate, " & _
                "       Options.NoOfOption AS TransAmt, Options.TypeOfShareID AS TransType, Options.ID AS ShareId, " & _
                "       SubCategory.Name AS ShareCategory, Options.ExpiryDate AS ShareExpiryDate, Options.IssueDate AS ShareIssueDate, " & _
                "       (SELECT iif(isNull(sum(OptionTrans.NoOfCovOption)),0,sum(OptionTrans.NoOfCovOption)) FROM OptionTrans " & _
                "        WHERE OptionTrans.OptionID = Options.ID AND " & _
                "              OptionTrans.TransDate<= #" & Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & "# ) AS conversion, " & _
                "       (SELECT IIf(SUM(NoOfOption) > 0, SUM(NoOfOption), 0) FROM OptionRedemption " & _
                "        WHERE OptionID = Options.ID AND TransDate <= #" & Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & "#) AS Redempted, " & _
                "       (TransAmt-conversion-Redempted) AS balance " & _
                "FROM Options INNER JOIN SubCategory ON Options.SubCategoryID = SubCategory.ID " & _
                "WHERE Options.TypeOfShareID in (15,16) AND Options.ExpiryDate>=#" & _
                Format(lRptParam.CurrentYearStartDate, "dd MMM yyyy") & _
                "# AND " & _
                "      Options.IssueDate<=#" & _
                Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & _
                "#;"

        ' Option blocks take NoOfOption as TransAmt and TypeOfShareID 15 or 16. The Redempted
        ' subquery uses IIf(SUM > 0, SUM, 0), so a null or non-positive sum counts as 0.
        If lRptParam.YearsInReport > 1 Then
            sqlStr &= " UNION " & vbCrLf & _
                "SELECT Options.ID AS TransId, iif(Options.ExpiryDate >" & endDateStr & "," & endDateStr & _
                       ",Options.ExpiryDate)  AS TransDate, " & _
                "       Options.NoOfOption AS TransAmt, Options.TypeOfShareID AS TransType, Options.ID AS ShareId, " & _
                "       SubCategory.Name AS ShareCategory, Options.ExpiryDate AS ShareExpiryDate, Options.IssueDate AS ShareIssueDate, " & _
                "       (SELECT iif(isNull(sum(OptionTrans.NoOfCovOption)),0,sum(OptionTrans.NoOfCovOption)) FROM OptionTrans " & _
                "        WHERE OptionTrans.OptionID =  Options.ID AND " & _
                "              OptionTrans.TransDate<= #" & Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & "# ) AS conversion, " & _
                "       (SELECT IIf(SUM(NoOfOption) > 0, SUM(NoOfOption), 0) FROM OptionRedemption " & _
                "        WHERE OptionID = Options.ID AND TransDate <= #" & Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & "#) AS Redempted, " & _
                "       (TransAmt-conversion-Redempted) AS balance " & _
                "FROM Options INNER JOIN SubCategory ON Options.SubCategoryID = SubCategory.ID " & _
                "WHERE Options.TypeOfShareID in (15,16) AND Options.ExpiryDate>=#" & _
                Format(lRptParam.CorrespondYearStartDate, "dd MMM yyyy") & _
                "# AND " & _
                "      Options.IssueDate<=#" & _
                Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & _
                "#;"
        End If

        '	for OptionTrans and OptionRedemption
        sqlStr &= "union " & _
                 "SELECT OptionTrans.ID AS TransId, OptionTrans.TransDate AS TransDate, " & _
                        "OptionTrans.NoOfCovOption AS TransAmt, " & _
                            "OptionTrans.TypeOfShareID AS TransType, " & _
                            "Options.ID AS ShareId, " & _
                            "SubCategory.Name AS ShareCategory, " & _
                            "Options.ExpiryDate AS ShareExpiryDate, " & _
                            "Options.IssueDate AS ShareIssueDate, " & _
                            "0 AS conversion, " & _
                            "0 AS Redempted, " & _
                            "(TransAmt-conversion) AS balance " & _
                 "FROM ((OptionTrans INNER JOIN Options ON OptionTrans.OptionID = Options.ID) INNER JOIN SubCategory ON Options.SubCategoryID = SubCategory.ID) " & _
                 "WHERE(OptionTrans.TransDate <= #" & _
                          Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & _
                          "#) and (OptionTrans.TransDate > #" & _
                          Format(lRptParam.CurrentYearStartDate, "dd MMM yyyy") & _
                          "#) AND OptionTrans.AntiDilution=0 " & _
                "UNION " & _
                "SELECT OptionRedemption.ID AS TransId, OptionRedemption.TransDate AS TransDate, " & _
                        "OptionRedemption.NoOfOption AS TransAmt, " & _
                            "OptionRedemption.TypeOfShareID AS TransType, " & _
                            "Options.ID AS ShareId, " & _
                            "SubCategory.Name AS ShareCategory, " & _
                            "Options.ExpiryDate AS ShareExpiryDate, " & _
                            "Options.IssueDate AS ShareIssueDate, " & _
                            "0 AS conversion, " & _
                            "0 AS Redempted,  " & _
                            "(TransAmt-conversion-Redempted) AS balance " & _
                 "FROM ((OptionRedemption INNER JOIN Options ON OptionRedemption.OptionID = Options.ID) INNER JOIN SubCategory ON Options.SubCategoryID = SubCategory.ID) " & _
                 "WHERE OptionRedemption.TransDate <= #" & _
                       Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & _
                       "# AND OptionRedemption.TransDate > #" & _
                       Format(lRptParam.CurrentYearStartDate, "dd MMM yyyy") & _
                       "# "

        ' OptionTrans rows are kept where AntiDilution = 0. OptionRedemption uses INNER JOINs, so
        ' a redemption without matching Options and SubCategory rows is left out.
        If lRptParam.YearsInReport > 1 Then
            sqlStr &= "union " & _
                     "SELECT OptionTrans.ID AS TransId, OptionTrans.TransDate AS TransDate, " & _
                            "OptionTrans.NoOfCovOption AS TransAmt, " & _
                                "OptionTrans.TypeOfShareID AS TransType, " & _
                                "Options.ID AS ShareId, " & _
                                "SubCategory.Name AS ShareCategory, " & _
                                "Options.ExpiryDate AS ShareExpiryDate, " & _
                                "Options.IssueDate AS ShareIssueDate, " & _
                                "0 AS conversion, " & _
                                "0 AS Redempted, " & _
                                "(TransAmt-conversion) AS balance " & _
                     "FROM ((OptionTrans INNER JOIN Options ON OptionTrans.OptionID = Options.ID) INNER JOIN SubCategory ON Options.SubCategoryID = SubCategory.ID) " & _
                     "WHERE(OptionTrans.TransDate <= #" & _
                              Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & _
                              "#) and (OptionTrans.TransDate > #" & _
                              Format(lRptParam.CorrespondYearStartDate, "dd MMM yyyy") & _
                              "#) AND OptionTrans.AntiDilution=0 " & _
                      "UNION " & _
                      "SELECT OptionRedemption.ID AS TransId, OptionRedemption.TransDate AS TransDate, " & _
                              "OptionRedemption.NoOfOption AS TransAmt, " & _
                                  "OptionRedemption.TypeOfShareID AS TransType, " & _
                                  "Options.ID AS ShareId, " & _
                                  "SubCategory.Name AS ShareCategory, " & _
                                  "Options.ExpiryDate AS ShareExpiryDate, " & _
                                  "Options.IssueDate AS ShareIssueDate, " & _
                                  "0 AS conversion, " & _
                                  "0 AS Redempted,  " & _
                                  "(TransAmt-conversion-Redempted) AS balance " & _
                     "FROM ((OptionRedemption INNER JOIN Options ON OptionRedemption.OptionID = Options.ID) INNER JOIN SubCategory ON Options.SubCategoryID = SubCategory.ID) " & _
                     "WHERE OptionRedemption.TransDate <= #" & _
                           Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & _
                           "# AND OptionRedemption.TransDate > #" & _
                           Format(lRptParam.CorrespondYearStartDate, "dd MMM yyyy") & _
                           "# "
        End If

        ' One ORDER BY covers the whole UNION and sorts rows by TransType, then instrument, then
        ' transaction ID; RowNo numbering and the table given to clsAntidilutionRI both follow
        ' this order.
        sqlStr &= "ORDER BY TransType, ShareId, TransId;"

        ' Because the query uses UNION rather than UNION ALL, rows that are identical in every
        ' column appear once.
        dtAntiDilution = dtblMainWithName(sqlStr, "dtAntiDilution")
    End Sub
    ''' <summary>
    ''' Drops rows with nothing left outstanding (balance of zero or below) and rows whose TransDate
    ''' equals the issue date. Select returns a fixed array, so removing rows from the table while
    ''' looping over that array does not skip entries.
    ''' </summary>
    Private Sub removeShareBalanceLessThanZero()
        ' For example, a share with 1,000 issued and 1,000 converted by the year end has balance 0
        ' and is dropped. A conversion row's balance is its own TransAmt, so it is dropped when
        ' that amount is 0 or below or when its date equals the issue date.
        Dim dr() As DataRow = dtAntiDilution.Select("(balance <= 0) or (TransDate = ShareIssueDate)")
        Dim i As Integer

        If dr.Length > 0 Then
            For i = 0 To dr.Length - 1
                ' Each selected row is located again by TransId and TransDate inside removeRow
                ' rather than removed by reference.
                removeRow(dr(i)("TransId"), dr(i)("TransDate"))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Removes at most one row: the last one, in table order, whose TransId and TransDate both
    ''' match and which itself has a balance of zero or below or is dated on its issue date.
    ''' </summary>
    Private Sub removeRow(ByVal intId As Integer, ByVal transDate As Date)
        Dim i As Integer
        ' With matching rows at indexes 2 and 5, this walk removes index 5 and stops; index 2 goes
        ' when the caller reaches that row's own entry.
        For i = dtAntiDilution.Rows.Count - 1 To 0 Step -1
            If dtAntiDilution.Rows(i)("TransId") = intId And dtAntiDilution.Rows(i)("TransDate") = transDate And _
               (dtAntiDilution.Rows(i)("balance") <= 0 Or dtAntiDilution.Rows(i)("TransDate") = dtAntiDilution.Rows(i)("ShareIssueDate")) Then
                dtAntiDilution.Rows.RemoveAt(i)
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds the fifteen result columns that the later steps fill: day counts and rankings as Int16,
    ''' ratios, prices, amounts and EPS as Decimal, and the two test results as strings. Adding a
    ''' column name that already exists throws, so this runs once per table.
    ''' </summary>
    Private Sub AddXtraColToDtAntiDilution()
        Dim header1 As DataColumnCollection
        header1 = dtAntiDilution.Columns
        header1.Add("CRYdays", GetType(System.Int16))
        header1.Add("CRYdaysTotal", GetType(System.Int16))
        header1.Add("PRYdays", GetType(System.Int16))
        header1.Add("PRYdaysTotal", GetType(System.Int16))
        header1.Add("RatioFrom", GetType(Decimal))
        header1.Add("RatioTo", GetType(Decimal))
        header1.Add("MarketPrice", GetType(Decimal))
        header1.Add("ExercisePrice", GetType(Decimal))
        header1.Add("ShareAmount", GetType(Decimal))
        header1.Add("EarningsAmount", GetType(Decimal))
        header1.Add("EPS", GetType(Decimal))
        header1.Add("CREPSRanking", GetType(Int16))
        header1.Add("PREPSRanking", GetType(Int16))
        header1.Add("CRADResult", GetType(String))
        header1.Add("PRADResult", GetType(String))
        header1 = Nothing
    End Sub
    Private Sub UpdateDtAntiDilution(ByVal intRICount As Integer)
        Dim intRwNo As Integer
        Dim objAvgMarketPrice As clsAvergareMarketPrice
        Dim objConversionRatioNExercisePrice As clsConversionRatioNExercisePrice
        Dim objADCommon As clsAntiDilutionCommon

        '	add header RowNo
        With dtAntiDilution
            ' RowNo is a 1-based position in the filtered table; for example, the third remaining
            ' row gets 3. It is added here rather than with the other result columns, so it is
            ' absent on the RI path.
            .Columns.Add("RowNo", GetType(System.Int32))
            For intRwNo = 0 To .Rows.Count - 1
                .Rows(intRwNo)("RowNo") = intRwNo + 1
            Next
        End With

        '	calculate NoOfDays
        calculateNoOfDays()

        ' for MarketPrice
        objAvgMarketPrice = New clsAvergareMarketPrice
        ' With more than one year, both periods' start, end and report dates go to MarketPriceMain
        ' as dd MMM yyyy strings; with one year, empty strings are passed for the
        ' corresponding-year dates. The first argument is False in both branches.
        If lRptParam.YearsInReport > 1 Then
            objAvgMarketPrice.MarketPriceMain _
                                    (False, _
                                      dtAntiDilution, _
                                      lRptParam.MarketPriceCalculateMethod, _
                                      Format(CDate(lRptParam.CurrentYearStartDate), "dd MMM yyyy"), _
                                      Format(CDate(lRptParam.CurrentYearEndDate), "dd MMM yyyy"), _
                                      Format(CDate(lRptParam.CurrentYearReportDate), "dd MMM yyyy"), _
                                      Format(CDate(lRptParam.CorrespondYearStartDate), "dd MMM yyyy"), _
                                      Format(CDate(lRptParam.CorrespondYearEndDate), "dd MMM yyyy"), _
                                      Format(CDate(lRptParam.CorrespondYearReportDate), "dd MMM yyyy"))
        Else
            objAvgMarketPrice.MarketPriceMain _
                                    (False, _
                                      dtAntiDilution, _
                                      lRptParam.MarketPriceCalculateMethod, _
                                      Format(CDate(lRptParam.CurrentYearStartDate), "dd MMM yyyy"), _
                                      Format(CDate(lRptParam.CurrentYearEndDate), "dd MMM yyyy"), _
                                      Format(CDate(lRptParam.CurrentYearReportDate), "dd MMM yyyy"), _
                                      "", "", "")
        End If

        '	for ConversionRatio and ExercisePrice
        objConversionRatioNExercisePrice = New clsConversionRatioNExercisePrice
        ' Conversion ratio and exercise price follow the same split: six formatted dates for two
        ' years, or the current year's three dates plus three empty strings for one year.
        If lRptParam.YearsInReport > 1 Then
            objConversionRatioNExercisePrice.CalculateConversionRatio(dtAntiDilution, _
                                                          Format(CDate(lRptParam.CurrentYearStartDate), "dd MMM yyyy"), _
                                                          Format(CDate(lRptParam.CurrentYearEndDate), "dd MMM yyyy"), _
                                                          Format(CDate(lRptParam.CurrentYearReportDate), "dd MMM yyyy"), _
                                                          Format(CDate(lRptParam.CorrespondYearStartDate), "dd MMM yyyy"), _
                                                          Format(CDate(lRptParam.CorrespondYearEndDate), "dd MMM yyyy"), _
                                                          Format(CDate(lRptParam.CorrespondYearReportDate), "dd MMM yyyy"))
        Else
            objConversionRatioNExercisePrice.CalculateConversionRatio(dtAntiDilution, _
                                                         Format(CDate(lRptParam.CurrentYearStartDate), "dd MMM yyyy"), _
                                                         Format(CDate(lRptParam.CurrentYearEndDate), "dd MMM yyyy"), _
                                                         Format(CDate(lRptParam.CurrentYearReportDate), "dd MMM yyyy"), _
                                                         "", _
                                                         "", _
                                                         "")
        End If

        '	calculate EarningAmount
        calculateEarningAmount()

        '	calculate EPS
        objADCommon = New clsAntiDilutionCommon(lRptParam)
        ' Earnings must be filled before calculateEPS runs, and EPS before rankEPS and
        ' antiDilutionTest, each of which takes the whole table. The argument is the parameter
        ' intRICount, which shadows the field of the same name.
        objADCommon.calculateEPS(dtAntiDilution, intRICount)

        '	rank EPS
        objADCommon.rankEPS(dtAntiDilution)

        '	antiDilutionTest
        objADCommon.antiDilutionTest(dtAntiDilution)

    End Sub
    ''' <summary>
    ''' Fills CRYDays and CRYDaysTotal for rows dated in the current year, and PRYDays and
    ''' PRYDaysTotal for rows in the corresponding year, setting the other year's pair to 0. A row
    ''' in neither year keeps null day columns. The results are read from the Days object right
    ''' after each call, so each call and its read must stay together. These names differ in case
    ''' from the columns added (CRYDays and CRYdays); DataTable column lookup ignores case, so they
    ''' resolve to the same columns.
    ''' </summary>
    Private Sub calculateNoOfDays()
        Dim dTo, dFrom As Date
        Dim objDays, objCorrespondDays As Days
        Dim dTransDateInNoOfDays As Date
        Dim intRowId As Integer

        objDays = New Days
        objCorrespondDays = New Days

        ' objCorrespondDays is loaded with the corresponding year's dates even when only one year
        ' is reported.
        With objDays
            .ReportStartDate = lRptParam.CurrentYearStartDate
            .ReportEndDate = lRptParam.CurrentYearEndDate
            .LoadPeriodData()
        End With

        With objCorrespondDays
            .ReportStartDate = lRptParam.CorrespondYearStartDate
            .ReportEndDate = lRptParam.CorrespondYearEndDate
            .LoadPeriodData()
        End With

        For intRowId = 0 To dtAntiDilution.Rows.Count - 1
            '	for current year
            If dtAntiDilution.Rows(intRowId)("TransDate") >= lRptParam.CurrentYearStartDate And dtAntiDilution.Rows(intRowId)("TransDate") <= lRptParam.CurrentYearEndDate Then
                '---------------For CRYdays----------------
                If dtAntiDilution.Rows(intRowId)("ShareIssueDate") > lRptParam.CurrentYearStartDate Then
                    ' dFrom is the later of the issue date and the year start: a share issued two
                    ' months into the year counts from its issue date, and one issued earlier
                    ' counts from the year start.
                    dFrom = dtAntiDilution.Rows(intRowId)("ShareIssueDate")
                Else
                    dFrom = lRptParam.CurrentYearStartDate
                End If

                ' Outstanding rows (types 9, 11, 15 and 16) that end before the year end, because
                ' they expire inside the year, go through getNoOfDays with False; rows capped at
                ' the year end go through getDays with True. Conversion and redemption rows call
                ' getDays with False up to their own TransDate, because the enclosing test already
                ' keeps that date within the year.
                If dtAntiDilution.Rows(intRowId)("TransType") = 9 Or dtAntiDilution.Rows(intRowId)("TransType") = 11 Or dtAntiDilution.Rows(intRowId)("TransType") = 15 Or dtAntiDilution.Rows(intRowId)("TransType") = 16 Then
                    If dtAntiDilution.Rows(intRowId)("TransDate") < lRptParam.CurrentYearEndDate Then
                        dTo = dtAntiDilution.Rows(intRowId)("TransDate")
                        objDays.getNoOfDays(dFrom, dTo, False)
                    Else
                        dTo = lRptParam.CurrentYearEndDate
                        objDays.getDays(dFrom, dTo, True)
                    End If
                Else
                    If dtAntiDilution.Rows(intRowId)("TransDate") <= lRptParam.CurrentYearEndDate Then
                        dTo = dtAntiDilution.Rows(intRowId)("TransDate")
                        objDays.getDays(dFrom, dTo, False)
                    Else
                        dTo = lRptParam.CurrentYearEndDate
                        objDays.getDays(dFrom, dTo, True)
                    End If
                End If

                '-------------------------------------------
                dtAntiDilution.Rows(intRowId)("CRYDays") = objDays.c
                ' CRYDaysTotal comes from the same objDays, so it describes the current year for
                ' every current-year row.
                dtAntiDilution.Rows(intRowId)("CRYDaysTotal") = objDays.DaysInYear
                dtAntiDilution.Rows(intRowId)("PRYDays") = 0
                dtAntiDilution.Rows(intRowId)("PRYDaysTotal") = 0
                '------------------------------------------
            Else
                '	for Correspodence year
                If dtAntiDilution.Rows(intRowId)("TransDate") >= lRptParam.CorrespondYearStartDate And dtAntiDilution.Rows(intRowId)("TransDate") <= lRptParam.CorrespondYearEndDate Then
                    '----------------For PRYdays--------------

                    If dtAntiDilution.Rows(intRowId)("ShareIssueDate") > lRptParam.CorrespondYearStartDate Then
                        ' Same choice of start date as the current year, using the corresponding
                        ' year's start.
                        dFrom = dtAntiDilution.Rows(intRowId)("ShareIssueDate")
                    Else
                        dFrom = lRptParam.CorrespondYearStartDate
                    End If

                    If dtAntiDilution.Rows(intRowId)("TransType") = 9 Or dtAntiDilution.Rows(intRowId)("TransType") = 11 Or dtAntiDilution.Rows(intRowId)("TransType") = 15 Or dtAntiDilution.Rows(intRowId)("TransType") = 16 Then
                        If dtAntiDilution.Rows(intRowId)("TransDate") < lRptParam.CorrespondYearEndDate Then
                            dTransDateInNoOfDays = dtAntiDilution.Rows(intRowId)("TransDate")
                            objCorrespondDays.getNoOfDays(dFrom, dTransDateInNoOfDays, False)
                        Else
                            dTransDateInNoOfDays = lRptParam.CorrespondYearEndDate
                            objCorrespondDays.getDays(dFrom, dTransDateInNoOfDays, True)
                        End If
                    Else
                        If dtAntiDilution.Rows(intRowId)("TransDate") <= lRptParam.CorrespondYearEndDate Then
                            dTransDateInNoOfDays = dtAntiDilution.Rows(intRowId)("TransDate")
                            objCorrespondDays.getDays(dFrom, dTransDateInNoOfDays, False)
                        Else
                            dTransDateInNoOfDays = lRptParam.CorrespondYearEndDate
                            objCorrespondDays.getDays(dFrom, dTransDateInNoOfDays, True)
                        End If
                    End If
                    ' The current-year test runs first, so a TransDate inside both ranges is
                    ' treated as current year and gets zero corresponding-year days.
                    dtAntiDilution.Rows(intRowId)("CRYDays") = 0
                    dtAntiDilution.Rows(intRowId)("CRYDaysTotal") = 0
                    dtAntiDilution.Rows(intRowId)("PRYDays") = objCorrespondDays.c
                    dtAntiDilution.Rows(intRowId)("PRYDaysTotal") = objCorrespondDays.DaysInYear
                    '------------------------------------------
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sets EarningsAmount in three passes. Pass one sums payments from dtTransEarning for rows of
    ''' types 6, 10, 12 and 18. Pass two gives each type 9 or 11 row its dividend or interest for
    ''' the period from dtShareEarning, less the pass-one earnings of that instrument's transactions
    ''' in the same year, so pass one must finish first. Pass three zeroes the listed types. Rows of
    ''' any other type keep a null EarningsAmount.
    ''' </summary>
    Private Sub calculateEarningAmount()
        Dim i As Integer
        Dim strApdStr, appendStrForShare As String
        Dim expFormat As String
        Dim expStr As String
        ' Read once; in YearToDate mode it chooses month filtering (Adj) or quarter filtering
        ' (Edit) throughout this method.
        Dim pnlRecordType As Int16 = lRptParam.PnLRecordType

        strApdStr = ""
        expFormat = ""
        appendStrForShare = ""

        ' strApdStr is the period filter for both earning queries and covers both years when
        ' YearsInReport is above 1. An unlisted ReportMode or record type leaves strApdStr empty.
        Select Case lRptParam.ReportMode
            Case "YearToDate"
                Select Case pnlRecordType
                    Case enuRecType.Adj
                        If lRptParam.YearsInReport > 1 Then
                            ' For example, CorrespondYearToDateID 3, CurrentYearToDateID 4 and
                            ' CurrentYearId 6 give "YearID between 3 AND 4 AND MonthID <= 6"; the
                            ' month cap uses the current year's value for both years.
                            strApdStr = "YearID between " & lRptParam.CorrespondYearToDateID & _
                                        " AND " & lRptParam.CurrentYearToDateID & " AND " & _
                                        "MonthID <= " & lRptParam.CurrentYearId
                        ElseIf lRptParam.YearsInReport = 1 Then
                            strApdStr = "YearId = " & lRptParam.CurrentYearToDateID & _
                                        " AND MonthID <= " & lRptParam.CurrentYearId
                        End If
                    Case enuRecType.Edit
                        If lRptParam.YearsInReport > 1 Then
                            strApdStr = "YearID between " & lRptParam.CorrespondYearToDateID & _
                                        " AND " & lRptParam.CurrentYearToDateID & " AND " & _
                                        "QuarterID <= " & lRptParam.CurrentYearId
                        ElseIf lRptParam.YearsInReport = 1 Then
                            strApdStr = "YearId = " & lRptParam.CurrentYearToDateID & _
                                        " AND QuarterID <= " & lRptParam.CurrentYearId
                        End If
                End Select
            Case "Yearly"
                If lRptParam.YearsInReport > 1 Then
                    ' Yearly, Quarterly and Monthly modes filter on a single ID column; for
                    ' example, CorrespondYearId 10 and CurrentYearId 11 give "YearId between 10
                    ' and 11".
                    strApdStr = "YearId between " & lRptParam.CorrespondYearId & " and " & lRptParam.CurrentYearId & ""
                ElseIf lRptParam.YearsInReport = 1 Then
                    strApdStr = "YearId = " & lRptParam.CurrentYearId & ""
                End If
            Case "Quarterly"
                If lRptParam.YearsInReport > 1 Then
                    strApdStr = "QuarterId between " & lRptParam.CorrespondYearId & " and " & lRptParam.CurrentYearId & ""
                ElseIf lRptParam.YearsInReport = 1 Then
                    strApdStr = "QuarterId = " & lRptParam.CurrentYearId & ""
                End If
            Case "Monthly"
                If lRptParam.YearsInReport > 1 Then
                    strApdStr = "MonthId between " & lRptParam.CorrespondYearId & " and " & lRptParam.CurrentYearId & ""
                ElseIf lRptParam.YearsInReport = 1 Then
                    strApdStr = "MonthId = " & lRptParam.CurrentYearId & ""
                End If
        End Select

        '	get sum PaymentAmt according to TypecOfTransaction
        getTransEarning(strApdStr)

        '	get sum expAmount according to ShareId
        getShareEarning(strApdStr)

        '	calculate EarningsAmount
        For i = 0 To dtAntiDilution.Rows.Count - 1

            ' appendStrForShare narrows the summed rows to this row's own year, using the same
            ' mode rules as strApdStr. It is not reset in this pass, so a row in neither year
            ' reuses the previous row's filter.
            If dtAntiDilution.Rows(i)("TransDate") >= lRptParam.CurrentYearStartDate And dtAntiDilution.Rows(i)("TransDate") <= lRptParam.CurrentYearEndDate Then
                '	for Current Year
                Select Case lRptParam.ReportMode
                    Case "YearToDate"
                        Select Case pnlRecordType
                            Case enuRecType.Adj
                                ' For example, CurrentYearToDateID 4 and CurrentYearId 6 give "
                                ' YearId = 4 and MonthId <= 6".
                                appendStrForShare = " YearId = " & lRptParam.CurrentYearToDateID & " and MonthId <= " & lRptParam.CurrentYearId
                            Case enuRecType.Edit
                                appendStrForShare = " YearId = " & lRptParam.CurrentYearToDateID & " and QuarterId <= " & lRptParam.CurrentYearId
                        End Select
                    Case "Yearly"
                        appendStrForShare = " YearId = " & lRptParam.CurrentYearId
                    Case "Quarterly"
                        appendStrForShare = " QuarterId = " & lRptParam.CurrentYearId
                    Case "Monthly"
                        appendStrForShare = " MonthId = " & lRptParam.CurrentYearId
                End Select
            Else
                '	for Correspondence Year
                If dtAntiDilution.Rows(i)("TransDate") >= lRptParam.CorrespondYearStartDate And dtAntiDilution.Rows(i)("TransDate") <= lRptParam.CorrespondYearEndDate Then
                    Select Case lRptParam.ReportMode
                        Case "YearToDate"
                            Select Case pnlRecordType
                                Case enuRecType.Adj
                                    appendStrForShare = " YearId = " & lRptParam.CorrespondYearToDateID & " and MonthId <= " & lRptParam.CorrespondYearId
                                Case enuRecType.Edit
                                    appendStrForShare = " YearId = " & lRptParam.CorrespondYearToDateID & " and QuarterId <= " & lRptParam.CorrespondYearId
                            End Select
                        Case "Yearly"
                            appendStrForShare = " YearId = " & lRptParam.CorrespondYearId
                        Case "Quarterly"
                            appendStrForShare = " QuarterId = " & lRptParam.CorrespondYearId
                        Case "Monthly"
                            appendStrForShare = " MonthId = " & lRptParam.CorrespondYearId
                    End Select
                End If
            End If

            Select Case dtAntiDilution.Rows(i)("TransType")
                ' These rows take their earnings from dtTransEarning rows whose TransId matches
                ' their own.
                Case 6, 10, 12, 18 '	from Pref share and Loan stock

                    expFormat = "TransId = " & dtAntiDilution.Rows(i)("TransId")

                    ' TypeOfTransaction 1 is matched for types 10 and 12, and 0 for types 6 and
                    ' 18; the loan stock types 12 and 18 add the PayBondDiscount sum to
                    ' PayamentAmt.
                    Select Case dtAntiDilution.Rows(i)("TransType")
                        Case 10	'	PrefPayable
                            expStr = "Sum(PayamentAmt)"
                            expFormat &= " and TypeOfTransaction = 1 and " & appendStrForShare
                        Case 12 ' LoanStockPayable
                            expStr = "Sum(PayamentAmt) + Sum(PayBondDiscount)"
                            expFormat &= " and TypeOfTransaction = 1 and " & appendStrForShare
                        Case 6 '	PrefReceivable
                            expStr = "Sum(PayamentAmt)"
                            expFormat &= " and TypeOfTransaction = 0 and " & appendStrForShare
                        Case 18 '	LoanStockReceivable
                            expStr = "Sum(PayamentAmt) + Sum(PayBondDiscount)"
                            expFormat &= " and TypeOfTransaction = 0 and " & appendStrForShare
                    End Select

                    ' Compute returns DBNull when no row matches, and that value is stored as is;
                    ' the pass-two sum below skips such nulls.
                    dtAntiDilution.Rows(i)("EarningsAmount") = dtTransEarning.Compute(expStr, expFormat)

            End Select
        Next i

        '	calculate EarningsAmount
        For i = 0 To dtAntiDilution.Rows.Count - 1

            ' Reset for each row here, unlike in the first pass, so a row in neither year gets an
            ' empty period filter.
            appendStrForShare = ""

            If dtAntiDilution.Rows(i)("TransDate") >= lRptParam.CurrentYearStartDate And dtAntiDilution.Rows(i)("TransDate") <= lRptParam.CurrentYearEndDate Then
                '	for Current Year
                Select Case lRptParam.ReportMode
                    Case "YearToDate"
                        Select Case pnlRecordType
                            Case enuRecType.Adj
                                appendStrForShare = " YearId = " & lRptParam.CurrentYearToDateID & " and MonthId <= " & lRptParam.CurrentYearId
                            Case enuRecType.Edit
                                appendStrForShare = " YearId = " & lRptParam.CurrentYearToDateID & " and QuarterId <= " & lRptParam.CurrentYearId
                        End Select
                    Case "Yearly"
                        appendStrForShare = " YearId = " & lRptParam.CurrentYearId
                    Case "Quarterly"
                        appendStrForShare = " QuarterId = " & lRptParam.CurrentYearId
                    Case "Monthly"
                        appendStrForShare = " MonthId = " & lRptParam.CurrentYearId
                End Select
            Else
                '	for Correspondence Year
                If dtAntiDilution.Rows(i)("TransDate") >= lRptParam.CorrespondYearStartDate And dtAntiDilution.Rows(i)("TransDate") <= lRptParam.CorrespondYearEndDate Then
                    Select Case lRptParam.ReportMode
                        Case "YearToDate"
                            Select Case pnlRecordType
                                Case enuRecType.Adj
                                    appendStrForShare = " YearId = " & lRptParam.CorrespondYearToDateID & " and MonthId <= " & lRptParam.CorrespondYearId
                                Case enuRecType.Edit
                                    appendStrForShare = " YearId = " & lRptParam.CorrespondYearToDateID & " and QuarterId <= " & lRptParam.CorrespondYearId
                            End Select
                        Case "Yearly"
                            appendStrForShare = " YearId = " & lRptParam.CorrespondYearId
                        Case "Quarterly"
                            appendStrForShare = " QuarterId = " & lRptParam.CorrespondYearId
                        Case "Monthly"
                            appendStrForShare = " MonthId = " & lRptParam.CorrespondYearId
                    End Select
                End If
            End If


            Select Case dtAntiDilution.Rows(i)("TransType")
                Case 9, 11 '	from Pref share and Loan stock

                    Dim expResultForThisYearSHare As Decimal
                    Dim expResultForLastYearSHare As Decimal

                    expResultForThisYearSHare = 0
                    expStr = ""
                    expFormat = ""

                    '	cal earning for Given Year (after Reversal)
                    expFormat = "shareId = " & dtAntiDilution.Rows(i)("TransId") & " and " & appendStrForShare
                    ' Matches dtShareEarning.shareId against this row's TransId; for outstanding
                    ' rows, TransId is the instrument's own ID, the same value its transaction
                    ' rows carry in ShareId.
                    expStr = "Sum(expAmount)"

                    Dim mtd As Decimal = 0
                    ' Any exception counts as 0. A DBNull sum from an empty match cannot convert
                    ' to Decimal, and an empty appendStrForShare leaves expFormat ending in "and",
                    ' which does not parse.
                    Try
                        mtd = dtShareEarning.Compute(expStr, expFormat)
                    Catch ex As Exception
                        mtd = 0
                    End Try
                    expResultForThisYearSHare = mtd

                    '	cal earning for Given Year (after Reversal)
                    expFormat = ""
                    expStr = ""
                    expResultForLastYearSHare = 0

                    ' The second sum reads the EarningsAmount written in pass one for this
                    ' instrument's transactions of the matching kinds (6 or 10 for type 9, 18 or
                    ' 12 for type 11) dated in the row's year.
                    If dtAntiDilution.Rows(i)("TransDate") >= lRptParam.CurrentYearStartDate And dtAntiDilution.Rows(i)("TransDate") <= lRptParam.CurrentYearEndDate Then
                        '	for Current Year
                        If dtAntiDilution.Rows(i)("TransType") = 9 Then
                            expFormat = "shareId = " & dtAntiDilution.Rows(i)("TransId") & _
                                            " and (transType = 6 or transType = 10) " & _
                                            " and transDate >= #" & Format(lRptParam.CurrentYearStartDate, "dd MMM yyyy") & _
                                            "# and transDate <= #" & Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & "#"
                        ElseIf dtAntiDilution.Rows(i)("TransType") = 11 Then
                            expFormat = "shareId = " & dtAntiDilution.Rows(i)("TransId") & _
                                            " and (transType = 18 or transType = 12) " & _
                                            " and transDate >= #" & Format(lRptParam.CurrentYearStartDate, "dd MMM yyyy") & _
                                            "# and transDate <= #" & Format(lRptParam.CurrentYearEndDate, "dd MMM yyyy") & "#"
                        End If
                    Else
                        '	for Correspondence Year
                        If dtAntiDilution.Rows(i)("TransDate") >= lRptParam.CorrespondYearStartDate And dtAntiDilution.Rows(i)("TransDate") <= lRptParam.CorrespondYearEndDate Then
                            If dtAntiDilution.Rows(i)("TransType") = 9 Then
                                expFormat = "shareId = " & dtAntiDilution.Rows(i)("TransId") & _
                                            " and (transType = 6 or transType = 10) " & _
                                            " and transDate >= #" & Format(lRptParam.CorrespondYearStartDate, "dd MMM yyyy") & _
                                            "# and transDate <= #" & Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & "#"
                            ElseIf dtAntiDilution.Rows(i)("TransType") = 11 Then
                                expFormat = "shareId = " & dtAntiDilution.Rows(i)("TransId") & _
                                            " and (transType = 18 or transType = 12) " & _
                                            " and transDate >= #" & Format(lRptParam.CorrespondYearStartDate, "dd MMM yyyy") & _
                                            "# and transDate <= #" & Format(lRptParam.CorrespondYearEndDate, "dd MMM yyyy") & "#"
                            End If
                        End If
                    End If

                    expStr = "Sum(EarningsAmount)"

                    If IsDBNull(dtAntiDilution.Compute(expStr, expFormat)) Then
                        expResultForLastYearSHare = 0
                    Else
                        expResultForLastYearSHare = dtAntiDilution.Compute(expStr, expFormat)
                    End If

                    ' For example, dividends of 1,200 for share 5 in the period, with 200 already
                    ' assigned to its transactions, leave 1,000 on the outstanding row.
                    dtAntiDilution.Rows(i)("EarningsAmount") = expResultForThisYearSHare - expResultForLastYearSHare
            End Select
        Next

        '   remove EarningsAmount for OptionTrans and OptionRedemption
        For i = 0 To dtAntiDilution.Rows.Count - 1
            ' Rows of these six types end with 0, including the outstanding option types 15 and
            ' 16, whatever the earlier passes wrote.
            Select Case dtAntiDilution.Rows(i)("TransType")
                Case 13, 14, 15, 16, 20, 21
                    dtAntiDilution.Rows(i)("EarningsAmount") = 0
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Loads the DivPaymentDetails rows inside strApdStr's period into dtTransEarning, which pass
    ''' one filters again for each row. The column is spelt PayamentAmt in the table and in each
    ''' expression that reads it.
    ''' </summary>
    Private Sub getTransEarning(ByVal _appendStr As String)
        Dim strSql As String = ""
        Dim aStr As String = _appendStr


        ' This query will retrieve all the PayamentAmt and PayBondDisount from the DivPaymentDetails between the given period
        strSql = "SELECT ShareId, TypeOfShare, TransId, TypeOfTransaction, PayamentAmt, PayBondDiscount, YearId, MonthId, QuarterId FROM DivPaymentDetails WHERE " & aStr
        dtTransEarning = dtblMainWithName(strSql, "dtTransEarning")
    End Sub
    ''' <summary>
    ''' Loads the monthly amounts from three tables into dtShareEarning, each labelled by
    ''' PaymentType. The aliases of the first SELECT, shareId and expAmount, name the result
    ''' columns, and UNION drops rows that match in every column, the label included.
    ''' </summary>
    Private Sub getShareEarning(ByVal _appendStr As String)
        Dim strSql As String = ""
        Dim aStr As String = _appendStr


        ' This query will retrieve all the Dividend and Interest (for Loan Stock) 
        ' from the DivPaymentPSMonthly and DivPaymentLSMonthly between the given period
        strSql = "SELECT PrefShareId AS shareId, DividentAmt AS expAmount, YearId, QuarterId, MonthId," & _
                 """Dividend"" AS PaymentType " & _
                 "FROM DivPaymentPSMonthly WHERE " & aStr & _
                 " UNION " & _
                 "SELECT LSId AS ShareId, DividentAmt AS ExpAmount, YearId, QuarterId, MonthId," & _
                 """Interest"" AS PaymentType " & _
                 "FROM DivPaymentLSMonthly WHERE " & aStr & _
                 " UNION " & _
                 "SELECT LSId AS ShareId, DividentAmt AS expAmount, YearId, QuarterId, MonthId," & _
                 """BondDiscount"" AS PaymentType " & _
                 "FROM DivPaymentDisLSMonthly where " & aStr

        dtShareEarning = dtblMainWithName(strSql, "dtShareEarning")
    End Sub

End Class
