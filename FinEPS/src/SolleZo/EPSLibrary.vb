Imports FinEPS
Imports System.IO
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Text
Namespace Global.SolleZo
''' <summary>
''' A Module, so its Public members can be used without the module name and its fields are state
''' shared by the whole process. Most methods follow one pattern: a Select Case on a string key
''' picks an Access (Jet) SQL text, numbers and date strings are joined into it, and the text goes
''' to dtblMain or a SelectXxxFromDB helper. In every keyed method except GetBSRCellDCDataTable, a
''' key that matches no Case leaves the SQL text empty and that text is still passed on. Callers
''' must therefore use the exact key spellings each method tests.
''' </summary>
Module EPSLibrary

    ''' <summary>
    ''' Pairs a sub-category ID with its name. ToString is overridden, so a list control that shows
    ''' items through ToString displays the name while the item still carries the ID.
    ''' </summary>
    Public Structure Subcat

        ''' <summary>
        ''' Fields declared with Dim in a Structure are Public, so callers read and set SubCatID and
        ''' SubCatName directly. Because Subcat is a value type, assigning one copies both fields.
        ''' </summary>
        Dim SubCatID As Integer
        Dim SubCatName As String

        ''' <summary>
        ''' A structure can also be built without arguments, and that leaves SubCatID at 0 and
        ''' SubCatName at Nothing.
        ''' </summary>
        Public Sub New(ByVal _SubCatID As Integer, ByVal _SubcatName As String)

            SubCatID = _SubCatID
            SubCatName = _SubcatName

        End Sub

        ''' <summary>
        ''' Only the name is returned. Two values with different IDs but the same name therefore
        ''' look alike in any display that uses ToString, and a Nothing name gives Nothing.
        ''' </summary>
        Public Overrides Function ToString() As String

            Return SubCatName

        End Function

    End Structure

#Region "Declarations & Procedures"

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' '''''
    'Define EPSLibrary's Global variables & properties 

    'EPS2 Licensing Var
    Public dtCutOffDate As Date
    Public dtCutOffType As String
    Public strUserLoginID, strUserName, strDateFormat As String
    Public intYear As Integer
    Public intLoginGruopID As Integer
    Public intDataLockYearID As Integer
    Public intMinYear As Int16
    Public intMaxYear As Int16
    Public blnTrialVersion As Boolean
    Public blnActivateExpired As Boolean
    Public blnProfessionalEdition As Boolean
    ''' <summary>
    ''' When True, optionWarrantRefreshDG narrows its Issuance list to rows whose ExpiryDate is on
    ''' or after strDataLockYear. The field starts False, so that filter is off until some code sets
    ''' it.
    ''' </summary>
    Public blnDataLock As Boolean
    'Database 
    Private db_conn As New constr
    ''' <summary>
    ''' Holds the Systems settings that GetSystemSettings reads, in select-list order: 0
    ''' MarketPriceType, 1 SourceRef, 2 MrkPriceCalMethod, 3 ImpactOfRIonConvertibleSecurities, 4
    ''' ImpactOfRISplitPeriod. It is empty until that method runs, so indexing it earlier throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private arl As New ArrayList()

    ''' <summary>
    ''' Joined between # marks into the SQL of optionWarrantRefreshDG when blnDataLock is True, so
    ''' it must hold a date written in a form Jet accepts as a date literal. It starts as Nothing.
    ''' </summary>
    Public strDataLockYear As String

    ''' <summary>
    ''' Used as the caption of each MsgBox in this module: in CheckFullMrkPrice, the three schedule
    ''' checks and confirmUser.
    ''' </summary>
    Public strErrorMsgTitle As String = "Mimetia EPS"
    Public strApplicationPath As String = ""
    Public strCompanyName As String = ""
    Public strDBName As String = ""

    ''' <summary>
    ''' The permission table that LoginAction scans. It starts with no columns and no rows, so
    ''' LoginAction returns an array of Nothing until the table is filled. Once it has rows, it
    ''' needs a formCode column, and the matched row needs SaveAction, updateAction and
    ''' DeleteAction.
    ''' </summary>
    Public dtLoginAction As New DataTable
    ' The one key of Encrypt/Decrypt for user passwords, shared by every caller.
    Public Const strPasswordKey As String = "<ENCRYPTION_KEY>"
    ''' <summary>
    ''' Evaluated once, when the module's shared fields are initialised, so it names eps2.mdb in the
    ''' startup folder as that folder was at that moment. The concatenation supplies the backslash
    ''' itself.
    ''' </summary>
    Public strOriginalEPS2ApplicationPath As String = Application.StartupPath & "\eps2.mdb"

    '''''''''''''''''''''''''''''''''''''''''''''Form Instance'''''''''''''''''''''''''''''''''''''''''
    'Adjustment Form
    Public frmBonusOrd As System.Windows.Forms.Form
    ''' <summary>
    ''' Twenty Public Form slots, five in each of the Bonus, ShareSplit, Reverse and Right groups,
    ''' with the same suffixes in each group (frmRightIssueLS takes the LS place). As module fields
    ''' they are visible to all code and stay Nothing until assigned. A form that has been closed
    ''' but is still held in a slot remains a non-Nothing reference.
    ''' </summary>
    Public frmBonusPref As System.Windows.Forms.Form
    Public frmBonusLS As System.Windows.Forms.Form
    Public frmBonusOp As System.Windows.Forms.Form
    Public frmBonusWr As System.Windows.Forms.Form
    Public frmShareSplitOrd As System.Windows.Forms.Form
    Public frmShareSplitPref As System.Windows.Forms.Form
    Public frmShareSplitLS As System.Windows.Forms.Form
    Public frmShareSplitOp As System.Windows.Forms.Form
    Public frmShareSplitWr As System.Windows.Forms.Form
    Public frmReverseOrd As System.Windows.Forms.Form
    Public frmReversePref As System.Windows.Forms.Form
    Public frmReverseLS As System.Windows.Forms.Form
    Public frmReverseOp As System.Windows.Forms.Form
    Public frmReverseWr As System.Windows.Forms.Form
    Public frmRightOrd As System.Windows.Forms.Form
    Public frmRightPref As System.Windows.Forms.Form
    Public frmRightIssueLS As System.Windows.Forms.Form
    Public frmRightOp As System.Windows.Forms.Form
    Public frmRightWr As System.Windows.Forms.Form


    ''' <summary>
    ''' Returns the same ArrayList object that GetSystemSettings fills, not a copy. ReadOnly only
    ''' stops the field from being replaced, so a caller that calls Clear or Add on the result
    ''' changes the shared settings for every other reader.
    ''' </summary>
    Public ReadOnly Property sysArL() As ArrayList
        Get
            Return arl
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Loads the first Systems row into arl, which sysArL exposes. A new OleDbConnection is built
    ''' from db_conn.ConnectDB() and opened for this call only, as in getLatestDivDate and
    ''' confirmUser. The method must run before any code indexes sysArL.
    ''' </summary>
    Public Sub GetSystemSettings()
        Dim objCmd As OleDbCommand
        Dim objConn As OleDbConnection
        Dim objReader As OleDbDataReader
        Dim strSQL As String
        ' The order of this select list fixes the arl indices that sysArL readers depend on.
        ' Reordering or inserting columns shifts every setting to a different index.
        strSQL = "SELECT TOP 1 MarketPriceType, SourceRef, MrkPriceCalMethod, ImpactOfRIonConvertibleSecurities, ImpactOfRISplitPeriod FROM Systems"
        objConn = New OleDbConnection(db_conn.ConnectDB())
        objCmd = New OleDbCommand(strSQL, objConn)
        objConn.Open()
        objReader = objCmd.ExecuteReader
        ' Clearing happens after ExecuteReader, so if the query throws, the previous settings stay
        ' in arl. Clearing before the reads stops a second call from appending five more entries
        ' after the first five.
        arl.Clear()

        ' TOP 1 makes this loop run at most once, and an empty Systems table leaves arl empty. A
        ' Null column is added as DBNull.Value rather than Nothing, so readers of sysArL must test
        ' for DBNull.
        While objReader.Read
            arl.Add(objReader(0))
            arl.Add(objReader(1))
            arl.Add(objReader(2))
            arl.Add(objReader(3))
            arl.Add(objReader(4))
        End While
        objConn.Close()
    End Sub

    ''' <summary>
    ''' Returns the conversion terms of one instrument with the latest corporate-action revision
    ''' applied. Depending on strShareType, intBonusID is compared with OptionID, LoanStockID or
    ''' PrefShareID, not with an OrdShare ID. Each ratio case yields ID, the instrument ID,
    ''' OrdShareID, the stored terms, RevisedFrom/RevisedTo and ConvertFrom/ConvertTo. Each price
    ''' case yields DateFrom/DateTo, Price, RevisedPrice and ConvertPrice. Callers can therefore
    ''' read the same alias names across instrument kinds.
    ''' </summary>
    Public Function GetBSRViewDataTable(ByVal strShareType As String, ByVal intBonusID As Integer) As DataTable
        Dim dtBSRList As DataTable
        ' Stays empty when strShareType is none of optionratio, optionprice, warrantratio,
        ' warrantprice, loanstock or prefshare, and the empty text is still handed to dtblMain at
        ' the end.
        Dim strSQL As String = ""

        ' Each case relies on Jet letting a later select expression use an alias defined earlier
        ' in the same list. OrdShareID gates the Revised lookups, and the Revised values feed the
        ' Convert columns. IIf(Revised > 0, Revised, stored) takes the stored value when no
        ' revision row exists, because Null > 0 is not true; it does the same when the stored
        ' revision is zero or negative. Example: ConvTo 2 with RevisedTo 2.5 gives ConvertTo 2.5,
        ' and with no revision row gives 2.
        Select Case strShareType
            Case "optionratio" 'Option Ratio
                ' The OrdShareID subquery groups by OrdShare.ID, so Max(OrdShare.ID) is just that
                ' row's ID. TOP 1 with ORDER BY IssueDate DESC, ID DESC then picks the newest
                ' OrdShare of TypeOfShareID 2, 4, 5 or 8 that ShareRevisionOption links to this
                ' option. Example: actions 7 and 9 on one date and action 12 on an earlier date
                ' give 9, because the date ranks first and the higher ID breaks the tie. The same
                ' subquery is repeated inside both Revised lookups, and the copies must stay
                ' identical.
                strSQL = "SELECT a.ID, a.OptionID, (SELECT TOP 1 Max(OrdShare.ID) " & _
                                  "FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID " & _
                                  "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, ShareRevisionOption.OptionID " & _
                                  "HAVING TypeOfShareID IN (2,4,5,8) AND OptionID = a.OptionID ORDER BY OrdShare.IssueDate DESC , OrdShare.ID DESC) AS OrdShareID, " & _
                                    "a.ConvStartDate, a.ConvEndDate, " & _
                                    "a.ConvFrom, " & _
                                    "a.ConvTo, " & _
                                    "IIf(OrdShareID Is Null, Null, (SELECT RevisedFrom FROM OptionRatioRevised " & _
                                         "WHERE OptionRatioID = a.iD AND OptionID = a.OptionID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) " & _
                                         "FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID " & _
                                         "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, ShareRevisionOption.OptionID " & _
                                         "HAVING TypeOfShareID IN (2,4,5,8) AND OptionID = a.OptionID ORDER BY OrdShare.IssueDate DESC , OrdShare.ID DESC))) AS RevisedFrom, " & _
                                    "IIf(OrdShareID Is Null, Null, (SELECT RevisedTo FROM OptionRatioRevised " & _
                                        "WHERE OptionRatioID = a.ID AND OptionID = a.OptionID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) " & _
                                        "FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID " & _
                                        "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, ShareRevisionOption.OptionID " & _
                                        "HAVING TypeOfShareID IN (2,4,5,8) AND OptionID = a.OptionID ORDER BY OrdShare.IssueDate DESC , OrdShare.ID DESC))) AS RevisedTo, " & _
                                    "IIf(RevisedFrom > 0, RevisedFrom, a.ConvFrom) AS ConvertFrom, " & _
                                    "IIf(RevisedTo > 0, RevisedTo, a.ConvTo) AS ConvertTo " & _
                                    "FROM OptionRatio AS a INNER JOIN Options ON a.OptionID = Options.ID WHERE TypeOfShareID = 15 AND a.OptionID = " & intBonusID
            ' Applies the same latest-revision rule to exercise prices. The Options join keeps
            ' only TypeOfShareID 15. The revised row is matched on OptionExercisePriceID, OptionID
            ' and the chosen OrdShareID, and the period columns are DateFrom and DateTo. The
            ' RevisedPrice lookup must return a single value, so two OptionPriceRevised rows for
            ' the same price, option and OrdShare make Jet reject the whole query.
            Case "optionprice" 'Option Exercise Price
                strSQL = "SELECT b.ID, b.OptionID, (SELECT TOP 1 Max(OrdShare.ID) " & _
                                    "FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID " & _
                                    "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, ShareRevisionOption.OptionID " & _
                                    "HAVING TypeOfShareID IN (2,4,5,8) AND OptionID = b.OptionID ORDER BY OrdShare.IssueDate DESC , OrdShare.ID DESC) AS OrdShareID, " & _
                                    "b.DateFrom, b.DateTo, " & _
                                    "b.Price, " & _
                                    "IIf(OrdShareID Is Null, Null, (SELECT RevisedPrice FROM OptionPriceRevised " & _
                                        "WHERE OptionExercisePriceID = b.ID AND OptionID = b.OptionID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) " & _
                                        "FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID " & _
                                        "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, ShareRevisionOption.OptionID " & _
                                        "HAVING TypeOfShareID IN (2,4,5,8) AND OptionID = b.OptionID ORDER BY OrdShare.IssueDate DESC , OrdShare.ID DESC))) AS RevisedPrice, " & _
                                    "IIf(RevisedPrice > 0, RevisedPrice, b.Price) AS ConvertPrice " & _
                                    "FROM Options INNER JOIN OptionExercisePrice AS b ON Options.ID = b.OptionID WHERE Options.TypeOfShareID = 15 AND b.OptionID = " & intBonusID
            ' Warrants reach their corporate actions through the sub-category:
            ' Options.SubCategoryID must equal ShareRevisionWarrant.WarrantSubCatID, instead of
            ' matching OptionID as the option cases do. Terms and revisions still come from
            ' OptionRatio and OptionRatioRevised. The outer filter is TypeOfShareID 16, so an
            ' OptionID belonging to a type-15 row returns no rows here.
            Case "warrantratio"
                strSQL = "SELECT b.ID, b.OptionID, (SELECT TOP 1 Max(OrdShare.ID) " & _
                                    "FROM (Options INNER JOIN ShareRevisionWarrant ON Options.SubCategoryID = ShareRevisionWarrant.WarrantSubCatID) " & _
                                    "INNER JOIN OrdShare ON ShareRevisionWarrant.OrdShareID = OrdShare.ID " & _
                                    "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, Options.ID " & _
                                    "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND Options.ID = b.OptionID ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC) AS OrdShareID, " & _
                                    "b.ConvStartDate, b.ConvEndDate, " & _
                                    "b.ConvFrom, " & _
                                    "b.ConvTo, " & _
                                    "IIf(OrdShareID Is Null, Null, (SELECT RevisedFrom FROM OptionRatioRevised " & _
                                        "WHERE OptionRatioID = b.ID AND OptionID = b.OptionID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) " & _
                                        "FROM (Options INNER JOIN ShareRevisionWarrant ON Options.SubCategoryID = ShareRevisionWarrant.WarrantSubCatID) " & _
                                        "INNER JOIN OrdShare ON ShareRevisionWarrant.OrdShareID = OrdShare.ID " & _
                                        "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, Options.ID " & _
                                        "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND Options.ID = b.OptionID ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS RevisedFrom, " & _
                                    "IIf(OrdShareID Is Null, Null, (SELECT RevisedTo FROM OptionRatioRevised " & _
                                        "WHERE OptionRatioID = b.ID AND OptionID = b.OptionID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) " & _
                                        "FROM (Options INNER JOIN ShareRevisionWarrant ON Options.SubCategoryID = ShareRevisionWarrant.WarrantSubCatID) " & _
                                        "INNER JOIN OrdShare ON ShareRevisionWarrant.OrdShareID = OrdShare.ID " & _
                                        "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, Options.ID " & _
                                        "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND Options.ID = b.OptionID ORDER BY OrdShare.IssueDate DESC , OrdShare.ID DESC))) AS RevisedTo, " & _
                                    "IIf(RevisedFrom > 0, RevisedFrom, b.ConvFrom) AS ConvertFrom, " & _
                                    "IIf(RevisedTo > 0, RevisedTo, b.ConvTo) AS ConvertTo " & _
                                    "FROM Options INNER JOIN OptionRatio AS b ON Options.ID = b.OptionID WHERE TypeOfShareID = 16 AND b.OptionID = " & intBonusID
            ' Combines the warrant sub-category link with the exercise-price tables. ConvertPrice
            ' is RevisedPrice when the latest linked action stored a positive one, and b.Price
            ' otherwise. Example: Price 1.50 with RevisedPrice 1.20 gives 1.20, and RevisedPrice 0
            ' gives 1.50.
            Case "warrantprice"
                strSQL = "SELECT b.ID, b.OptionID, (SELECT TOP 1 Max(OrdShare.ID) " & _
                                    "FROM (Options INNER JOIN ShareRevisionWarrant ON Options.SubCategoryID = ShareRevisionWarrant.WarrantSubCatID) " & _
                                    "INNER JOIN OrdShare ON ShareRevisionWarrant.OrdShareID = OrdShare.ID " & _
                                    "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, Options.ID " & _
                                    "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND Options.ID = b.OptionID ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC) AS OrdShareID, " & _
                                    "b.DateFrom, b.DateTo, " & _
                                    "b.Price, " & _
                                    "IIf(OrdShareID Is Null, Null, (SELECT RevisedPrice FROM OptionPriceRevised " & _
                                        "WHERE OptionExercisePriceID = b.ID AND OptionID = b.OptionID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) " & _
                                        "FROM (Options INNER JOIN ShareRevisionWarrant ON Options.SubCategoryID = ShareRevisionWarrant.WarrantSubCatID) " & _
                                        "INNER JOIN OrdShare ON ShareRevisionWarrant.OrdShareID = OrdShare.ID " & _
                                        "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, Options.ID " & _
                                        "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND Options.ID = b.OptionID ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS RevisedPrice, " & _
                                    "IIf(RevisedPrice > 0, RevisedPrice, b.Price) AS ConvertPrice " & _
                                    "FROM Options INNER JOIN OptionExercisePrice AS b ON Options.ID = b.OptionID WHERE TypeOfShareID = 16 AND b.OptionID = " & intBonusID
            ' Loan stock is linked through LoanStock.SubCategoryID = ShareRevisonLS.LSSubCatID,
            ' and its revisions are read from LoanStockRevisedRatio. The outer query reads
            ' LoanStockRatio alone with no type test, so each ratio row with the given LoanStockID
            ' is returned.
            Case "loanstock"
                strSQL = "SELECT a.ID, a.LoanStockID, (SELECT TOP 1 Max(OrdShare.ID) " & _
                                    "FROM (LoanStock INNER JOIN ShareRevisonLS ON LoanStock.SubCategoryID = ShareRevisonLS.LSSubCatID) " & _
                                    "INNER JOIN OrdShare ON ShareRevisonLS.OrdShareID = OrdShare.ID " & _
                                    "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, LoanStock.ID " & _
                                    "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND LoanStock.ID = a.LoanStockID ORDER BY OrdShare.IssueDate DESC , OrdShare.ID DESC) AS OrdShareID, " & _
                                    "a.ConvStartDate, a.ConvEndDate, " & _
                                    "a.ConvFrom, " & _
                                    "a.ConvTo, " & _
                                    "IIf(OrdShareID Is Null, Null, (SELECT RevisedFrom FROM LoanStockRevisedRatio " & _
                                        "WHERE LoanStockRatioID = a.ID AND LoanStockID = a.LoanStockID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) " & _
                                        "FROM (LoanStock INNER JOIN ShareRevisonLS ON LoanStock.SubCategoryID = ShareRevisonLS.LSSubCatID) " & _
                                        "INNER JOIN OrdShare ON ShareRevisonLS.OrdShareID = OrdShare.ID " & _
                                        "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, LoanStock.ID " & _
                                        "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND LoanStock.ID = a.LoanStockID ORDER BY OrdShare.IssueDate DESC , OrdShare.ID DESC))) AS RevisedFrom, " & _
                                    "IIf(OrdShareID Is Null, Null, (SELECT RevisedTo FROM LoanStockRevisedRatio " & _
                                        "WHERE LoanStockRatioID = a.ID AND LoanStockID = a.LoanStockID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) " & _
                                        "FROM (LoanStock INNER JOIN ShareRevisonLS ON LoanStock.SubCategoryID = ShareRevisonLS.LSSubCatID) " & _
                                        "INNER JOIN OrdShare ON ShareRevisonLS.OrdShareID = OrdShare.ID " & _
                                        "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, LoanStock.ID " & _
                                        "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND LoanStock.ID = a.LoanStockID ORDER BY OrdShare.IssueDate DESC , OrdShare.ID DESC))) AS RevisedTo, " & _
                                    "IIf(RevisedFrom > 0, RevisedFrom, a.ConvFrom) AS ConvertFrom, " & _
                                    "IIf(RevisedTo > 0, RevisedTo, a.ConvTo) AS ConvertTo " & _
                                    "FROM LoanStockRatio AS a WHERE a.LoanStockID = " & intBonusID
            ' Preference shares follow the same pattern through ShareRevisionPref and
            ' PrefRevisedRatio. Their stored columns are ConvRateFrom and ConvRateTo, so only the
            ' ConvertFrom and ConvertTo aliases line up with the other cases. As with loanstock,
            ' the outer rows have no TypeOfShareID filter.
            Case "prefshare"
                strSQL = "SELECT a.ID, a.PrefShareID, (SELECT TOP 1 Max(OrdShare.ID) " & _
                                    "FROM (PrefShare INNER JOIN ShareRevisionPref ON PrefShare.SubCategoryID = ShareRevisionPref.PrefSubCatID) " & _
                                    "INNER JOIN OrdShare ON ShareRevisionPref.OrdShareID = OrdShare.ID " & _
                                    "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, PrefShare.ID " & _
                                    "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND PrefShare.ID = a.PrefShareID ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC) AS OrdShareID, " & _
                                    "a.ConvStartDate, a.ConvEndDate, " & _
                                    "a.ConvRateFrom, " & _
                                    "a.ConvRateTo, " & _
                                    "IIf(OrdShareID Is Null, Null, (SELECT RevisedFrom FROM PrefRevisedRatio " & _
                                        "WHERE PrefShareRatioID = a.ID AND PrefShareID = a.PrefShareID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) " & _
                                        "FROM (PrefShare INNER JOIN ShareRevisionPref ON PrefShare.SubCategoryID = ShareRevisionPref.PrefSubCatID) " & _
                                        "INNER JOIN OrdShare ON ShareRevisionPref.OrdShareID = OrdShare.ID " & _
                                        "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, PrefShare.ID " & _
                                        "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND PrefShare.ID = a.PrefShareID ORDER BY OrdShare.IssueDate DESC , OrdShare.ID DESC))) AS RevisedFrom, " & _
                                    "IIf(OrdShareID Is Null, Null, (SELECT RevisedTo FROM PrefRevisedRatio " & _
                                        "WHERE PrefShareRatioID = a.ID AND PrefShareID = a.PrefShareID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) " & _
                                        "FROM (PrefShare INNER JOIN ShareRevisionPref ON PrefShare.SubCategoryID = ShareRevisionPref.PrefSubCatID) " & _
                                        "INNER JOIN OrdShare ON ShareRevisionPref.OrdShareID = OrdShare.ID " & _
                                        "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, PrefShare.ID " & _
                                        "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND PrefShare.ID = a.PrefShareID ORDER BY OrdShare.IssueDate DESC , OrdShare.ID DESC))) AS RevisedTo, " & _
                                    "IIf(RevisedFrom > 0, RevisedFrom, a.ConvRateFrom) AS ConvertFrom, " & _
                                    "IIf(RevisedTo > 0, RevisedTo, a.ConvRateTo) AS ConvertTo " & _
                                    "FROM PrefShareRatio AS a WHERE a.PrefShareID = " & intBonusID
        End Select

        ' None of these queries has an outer ORDER BY, so the ratio or price rows come back in the
        ' order Jet produces them.
        dtBSRList = dtblMain(strSQL)

        Return dtBSRList
    End Function
    ''' <summary>
    ''' Works like the ratio cases of GetBSRViewDataTable, except that a corporate action counts
    ''' only if its IssueDate is on or before strDate. The result is therefore the ratio in force on
    ''' that date, not the newest one. intID is the option, warrant or loan-stock ID, or the
    ''' PrefShare ID for prefshare. Example: linked actions in two successive years with a strDate
    ''' between them pick the earlier action and its revised ratio. A strDate before both leaves
    ''' OrdShareID Null and the stored ConvFrom/ConvTo.
    ''' </summary>
    Public Function getConvRatioForConversion(ByVal strType As String, ByVal intID As Integer, ByVal strDate As String) As DataTable
        Dim dtRatio As DataTable
        ' Stays empty for any key other than optionratio, warrantratio, loanstock or prefshare
        ' (there are no price cases here), and the empty text still reaches dtblMain.
        Dim strSQL As String = ""

        Select Case strType
            'option ratio
            Case "optionratio"
                ' strDate is placed between # marks in all three copies of the latest-action
                ' subquery, so the three share one cutoff. Jet reads such a literal as a date, and
                ' where the day/month order is ambiguous it reads the month first.
                strSQL = "SELECT b.ID, b.OptionID, (SELECT TOP 1 Max(OrdShare.ID) " & _
                              "FROM ShareRevisionOption " & _
                              "INNER JOIN OrdShare ON ShareRevisionOption.OrdShareID = OrdShare.ID " & _
                              "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, ShareRevisionOption.OptionID " & _
                              "HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & strDate & "# AND OptionID = b.OptionID ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC) AS OrdShareID, " & _
                              "b.ConvStartDate, b.ConvEndDate, " & _
                              "b.ConvFrom, " & _
                              "b.ConvTo, " & _
                              "IIf(OrdShareID Is Null, Null, (SELECT RevisedFrom FROM OptionRatioRevised " & _
                                   "WHERE OptionRatioID = b.ID AND OptionID = b.OptionID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) " & _
                                   "FROM ShareRevisionOption " & _
                                   "INNER JOIN OrdShare ON ShareRevisionOption.OrdShareID = OrdShare.ID " & _
                                   "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, ShareRevisionOption.OptionID " & _
                                   "HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & strDate & "# AND OptionID = b.OptionID ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS RevisedFrom, " & _
                              "IIf(OrdShareID Is Null, Null, (SELECT RevisedTo FROM OptionRatioRevised " & _
                                   "WHERE OptionRatioID = b.ID AND OptionID = b.OptionID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) " & _
                                   "FROM ShareRevisionOption " & _
                                   "INNER JOIN OrdShare ON ShareRevisionOption.OrdShareID = OrdShare.ID " & _
                                   "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, ShareRevisionOption.OptionID " & _
                                   "HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & strDate & "# AND OptionID = b.OptionID ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS RevisedTo, " & _
                              "IIf(RevisedFrom > 0, RevisedFrom, b.ConvFrom) AS ConvertFrom, " & _
                              "IIf(RevisedTo > 0, RevisedTo,  b.ConvTo) AS ConvertTo " & _
                         "FROM Options INNER JOIN OptionRatio AS b ON Options.ID = b.OptionID " & _
                         "WHERE Options.TypeOfShareID = 15 AND b.OptionID = " & intID
                'warrant ratio
            Case "warrantratio"
                ' Uses the same sub-category link as the warrant cases of GetBSRViewDataTable,
                ' written as Options INNER JOIN (ShareRevisionWarrant INNER JOIN OrdShare), plus
                ' the IssueDate cutoff. Only TypeOfShareID 16 rows are returned.
                strSQL = "SELECT b.ID, b.OptionID, (SELECT TOP 1 Max(OrdShare.ID) " & _
                              "FROM Options INNER JOIN (ShareRevisionWarrant " & _
                              "INNER JOIN OrdShare ON ShareRevisionWarrant.OrdShareID = OrdShare.ID) ON Options.SubCategoryID = ShareRevisionWarrant.WarrantSubCatID " & _
                         "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, Options.ID " & _
                         "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <= #" & strDate & "# AND Options.ID = b.OptionID ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC) AS OrdShareID, " & _
                         "b.ConvStartDate, b.ConvEndDate, " & _
                         "b.ConvFrom, " & _
                         "b.ConvTo, " & _
                         "IIf(OrdShareID Is Null, Null, (SELECT RevisedFrom FROM OptionRatioRevised " & _
                              "WHERE OptionRatioID = b.ID AND OptionID = b.OptionID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) " & _
                              "FROM Options INNER JOIN (ShareRevisionWarrant " & _
                              "INNER JOIN OrdShare ON ShareRevisionWarrant.OrdShareID = OrdShare.ID) ON Options.SubCategoryID = ShareRevisionWarrant.WarrantSubCatID " & _
                              "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, Options.ID " & _
                              "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <= #" & strDate & "# AND Options.ID = b.OptionID ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS RevisedFrom, " & _
                         "IIf(OrdShareID Is Null, Null, (SELECT RevisedTo FROM OptionRatioRevised " & _
                              "WHERE OptionRatioID = b.ID AND OptionID = b.OptionID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) " & _
                              "FROM Options INNER JOIN (ShareRevisionWarrant " & _
                              "INNER JOIN OrdShare ON ShareRevisionWarrant.OrdShareID = OrdShare.ID) ON Options.SubCategoryID = ShareRevisionWarrant.WarrantSubCatID " & _
                              "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, Options.ID " & _
                              "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <= #" & strDate & "# AND Options.ID = b.OptionID ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS RevisedTo, " & _
                         "IIf(RevisedFrom > 0, RevisedFrom, b.ConvFrom) AS ConvertFrom, " & _
                         "IIf(RevisedTo > 0, RevisedTo, b.ConvTo) AS ConvertTo " & _
                         "FROM Options INNER JOIN OptionRatio AS b ON Options.ID = b.OptionID " & _
                         "WHERE TypeOfShareID = 16 AND b.OptionID = " & intID
                'Loan stock 
            Case "loanstock"
                ' Unlike the view version, the outer query joins LoanStock to LoanStockRatio, so a
                ' ratio row whose LoanStockID has no LoanStock row is dropped. The revision link
                ' is still LoanStock.SubCategoryID = ShareRevisonLS.LSSubCatID.
                strSQL = "SELECT b.ID, b.LoanStockID, (SELECT Top 1 Max(OrdShare.ID) FROM (LoanStock " & _
                              "INNER JOIN ShareRevisonLS ON LoanStock.SubCategoryID = ShareRevisonLS.LSSubCatID) " & _
                              "INNER JOIN OrdShare ON ShareRevisonLS.OrdShareID = OrdShare.ID " & _
                              "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, LoanStock.ID " & _
                              "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <= #" & strDate & "# AND LoanStock.ID = b.LoanStockID ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC) AS OrdShareID, " & _
                              "b.ConvStartDate, b.ConvEndDate, " & _
                              "b.ConvFrom, " & _
                              "b.ConvTo, " & _
                              "IIf(OrdShareID Is Null, Null, (SELECT RevisedFrom FROM LoanStockRevisedRatio " & _
                                   "WHERE LoanStockRatioID = b.ID AND LoanStockID = b.LoanStockID AND OrdinaryShareID = (SELECT Top 1 Max(OrdShare.ID) " & _
                                   "FROM (LoanStock INNER JOIN ShareRevisonLS ON LoanStock.SubCategoryID = ShareRevisonLS.LSSubCatID) " & _
                                   "INNER JOIN OrdShare ON ShareRevisonLS.OrdShareID = OrdShare.ID " & _
                                   "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, LoanStock.ID " & _
                                   "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <= #" & strDate & "# AND LoanStock.ID = b.LoanStockID ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS RevisedFrom, " & _
                              "IIf(OrdShareID Is Null, Null, (SELECT RevisedTo FROM LoanStockRevisedRatio " & _
                                  "WHERE LoanStockRatioID = b.ID AND LoanStockID = b.LoanStockID AND OrdinaryShareID = (SELECT Top 1 Max(OrdShare.ID) " & _
                                  "FROM (LoanStock INNER JOIN ShareRevisonLS ON LoanStock.SubCategoryID = ShareRevisonLS.LSSubCatID) " & _
                                  "INNER JOIN OrdShare ON ShareRevisonLS.OrdShareID = OrdShare.ID " & _
                                  "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, LoanStock.ID " & _
                                  "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <= #" & strDate & "# AND LoanStock.ID = b.LoanStockID ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS RevisedTo, " & _
                              "iif(RevisedFrom > 0, RevisedFrom, b.ConvFrom) AS ConvertFrom, " & _
                              "iif(RevisedTo > 0, RevisedTo, b.ConvTo) AS ConvertTo " & _
                         "FROM LoanStock INNER JOIN LoanStockRatio AS b ON LoanStock.ID = b.LoanStockID " & _
                         "WHERE b.LoanStockID = " & intID
            Case "prefshare" 'Preference Share
                ' Selects Max(ShareRevisionPref.OrdShareID) rather than Max(OrdShare.ID). The join
                ' makes the two equal, so the same action is chosen. The filter is on
                ' PrefShare.ID, so intID is the preference share's ID, and each of its
                ' PrefShareRatio rows is returned.
                strSQL = "SELECT b.ID, b.PrefShareID, (SELECT TOP 1 Max(ShareRevisionPref.OrdShareID) " & _
                              "FROM (PrefShare INNER JOIN ShareRevisionPref ON PrefShare.SubCategoryID = ShareRevisionPref.PrefSubCatID) " & _
                              "INNER JOIN OrdShare ON ShareRevisionPref.OrdShareID = OrdShare.ID " & _
                              "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, PrefShare.ID " & _
                              "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <= #" & strDate & "# AND PrefShare.ID = b.PrefShareID ORDER BY OrdShare.IssueDate DESC , OrdShare.ID DESC) AS OrdShareID, " & _
                              "b.ConvStartDate, b.ConvEndDate, " & _
                              "b.ConvRateFrom, " & _
                              "b.ConvRateTo, " & _
                              "iif(OrdShareID Is Null, Null, (SELECT RevisedFrom FROM PrefRevisedRatio " & _
                                   "WHERE PrefShareRatioID = b.ID AND PrefShareID = b.PrefShareID AND OrdinaryShareID = (SELECT TOP 1 Max(ShareRevisionPref.OrdShareID) " & _
                                   "FROM (PrefShare INNER JOIN ShareRevisionPref ON PrefShare.SubCategoryID = ShareRevisionPref.PrefSubCatID) " & _
                                   "INNER JOIN OrdShare ON ShareRevisionPref.OrdShareID = OrdShare.ID " & _
                                   "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, PrefShare.ID " & _
                                   "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <= #" & strDate & "# AND PrefShare.ID = b.PrefShareID ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS RevisedFrom, " & _
                              "iif(OrdShareID Is Null, Null, (SELECT RevisedTo FROM PrefRevisedRatio " & _
                                  "WHERE PrefShareRatioID = b.ID AND PrefShareID = b.PrefShareID AND OrdinaryShareID = (SELECT TOP 1 Max(ShareRevisionPref.OrdShareID) " & _
                                  "FROM (PrefShare INNER JOIN ShareRevisionPref ON PrefShare.SubCategoryID = ShareRevisionPref.PrefSubCatID) " & _
                                  "INNER JOIN OrdShare ON ShareRevisionPref.OrdShareID = OrdShare.ID " & _
                                  "GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID, PrefShare.ID " & _
                                  "HAVING OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <= #" & strDate & "# AND PrefShare.ID = b.PrefShareID ORDER BY OrdShare.IssueDate DESC , OrdShare.ID DESC))) AS RevisedTo, " & _
                              "iif(RevisedFrom > 0, RevisedFrom, ConvRateFrom) AS ConvertFrom, " & _
                              "iif(RevisedTo > 0, RevisedTo, ConvRateTo) AS ConvertTo " & _
                         "FROM PrefShare INNER JOIN PrefShareRatio AS b ON PrefShare.ID = b.PrefShareID " & _
                         "WHERE PrefShare.ID = " & intID
        End Select

        ' Each row carries its own OrdShareID, and all rows of one call share the cutoff taken
        ' from strDate.
        dtRatio = dtblMain(strSQL)

        Return dtRatio
    End Function
    ''' <summary>
    ''' Lists the conversion terms of each instrument of one kind issued on or before IssueDate,
    ''' with its balance column and a PreviousConvTo or PreviousConvPrice column. IssueDate is a
    ''' date string used both to filter instruments and to choose the corporate action. Unlike
    ''' getConvRatioForConversion, the action subquery is not tied to the row's instrument. It takes
    ''' the newest action of type 2, 4, 5 or 8 linked to any instrument of that kind, so all rows of
    ''' one call share one OrdShareID.
    ''' </summary>
    Public Function GetBSRDataTable(ByVal strShareType As String, ByVal IssueDate As String) As DataTable
        Dim dtBSR As DataTable
        ' Empty unless strShareType is optionratio, optionprice, warrantratio, warrantprice,
        ' loanstock or prefshare; an empty text still goes to dtblMain.
        Dim strSQL As String = ""

        Select Case strShareType
            Case "optionratio" 'Option Ratio
                ' The action subquery groups by IssueDate and TypeOfShareID only, so
                ' Max(OrdShare.ID) is the largest ID among the actions of one date and type. The
                ' ordering then takes the newest date and, within it, that largest ID.
                ' PreviousConvTo is the PreviousConvTo stored on the matching OptionRatioRevised
                ' row when positive, otherwise a.ConvTo, and Null when no action qualifies.
                ' Example: ConvTo 2 with a stored PreviousConvTo of 1.8 gives 1.8, and a stored 0
                ' gives 2.
                strSQL = "SELECT a.ID, a.OptionID, (SELECT TOP 1 Max(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID GROUP BY OrdShare.IssueDate, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY OrdShare.IssueDate DESC, Max(OrdShare.ID) DESC) AS OrdShareID, " & _
                         "Options.IssueDate, a.ConvStartDate, a.ConvEndDate, a.ConvFrom, a.ConvTo, Options.OptionBalance, " & _
                         "iif(OrdShareID Is Null, Null, (SELECT RevisedFrom FROM OptionRatioRevised WHERE OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID GROUP BY OrdShare.IssueDate, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY OrdShare.IssueDate DESC, Max(OrdShare.ID) DESC) AND OptionRatioID = a.ID AND OptionID = a.OptionID)) AS RevisedFrom, " & _
                         "iif(OrdShareID Is Null, Null, (SELECT RevisedTo FROM OptionRatioRevised WHERE OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID GROUP BY OrdShare.IssueDate, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY OrdShare.IssueDate DESC, Max(OrdShare.ID) DESC) AND OptionRatioID = a.ID AND OptionID = a.OptionID)) AS RevisedTo, " & _
                         "iif(RevisedFrom > 0, RevisedFrom, a.ConvFrom) AS ConvertFrom, " & _
                         "iif(RevisedTo > 0, RevisedTo, a.ConvTo) AS ConvertTo, " & _
                         "IIf(OrdShareID Is Null, Null, IIf((SELECT PreviousConvTo FROM OptionRatioRevised WHERE OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID GROUP BY OrdShare.IssueDate, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY OrdShare.IssueDate DESC, Max(OrdShare.ID) DESC) AND OptionRatioID = a.ID AND OptionID = a.OptionID) > 0, (SELECT PreviousConvTo FROM OptionRatioRevised WHERE OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID GROUP BY OrdShare.IssueDate, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY OrdShare.IssueDate DESC, Max(OrdShare.ID) DESC) AND OptionRatioID = a.ID AND OptionID = a.OptionID), a.ConvTo)) AS PreviousConvTo " & _
                         "FROM OptionRatio AS a INNER JOIN Options ON a.OptionID = Options.ID WHERE TypeOfShareID = 15 AND IssueDate <= #" & IssueDate & "# ORDER BY a.OptionID, a.ConvStartDate"
            ' The price counterpart of optionratio. RevisedPrice and PreviousConvPrice come from
            ' OptionPriceRevised for the chosen action, both fall back to b.Price, and rows are
            ' sorted by option and then DateFrom.
            Case "optionprice" 'Option Exercise Price
                strSQL = "SELECT b.ID, b.OptionID, (SELECT TOP 1 Max(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID GROUP BY OrdShare.IssueDate, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY OrdShare.IssueDate DESC, Max(OrdShare.ID) DESC) AS OrdShareID, " & _
                         "Options.IssueDate, b.DateFrom, b.DateTo, b.Price, Options.OptionBalance, " & _
                         "iif(OrdShareID Is Null,Null, (SELECT RevisedPrice FROM OptionPriceRevised WHERE OptionExercisePriceID = b.ID AND OptionID = b.OptionID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID GROUP BY OrdShare.IssueDate, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY OrdShare.IssueDate DESC, Max(OrdShare.ID) DESC))) AS RevisedPrice, " & _
                         "iif(RevisedPrice > 0,RevisedPrice,b.Price) AS ConvertPrice, " & _
                         "IIf(OrdShareID Is Null, Null, IIf((SELECT PreviousConvPrice FROM OptionPriceRevised WHERE OptionExercisePriceID = b.ID AND OptionID = b.OptionID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID GROUP BY OrdShare.IssueDate, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY  OrdShare.IssueDate DESC, Max(OrdShare.ID) DESC)) > 0, (SELECT PreviousConvPrice FROM OptionPriceRevised WHERE OptionExercisePriceID = b.ID AND OptionID = b.OptionID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID GROUP BY OrdShare.IssueDate, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY  OrdShare.IssueDate DESC, Max(OrdShare.ID) DESC)), b.Price)) AS PreviousConvPrice " & _
                         "FROM Options INNER JOIN OptionExercisePrice AS b ON Options.ID = b.OptionID WHERE TypeOfShareID = 15 AND IssueDate <= #" & IssueDate & "# ORDER BY b.OptionID, b.DateFrom"
            Case "warrantratio"
                ' Inside the action subqueries, the aliases a and b name OrdShare and
                ' ShareRevisionWarrant, hiding the outer a (OptionRatio). The OptionRatioID = a.ID
                ' and OptionID = a.OptionID tests sit one level further out, where a is
                ' OptionRatio again. Renaming either alias changes which table those tests read.
                ' Grouping here includes a.ID, so Max(a.ID) is simply the action's ID.
                strSQL = "SELECT a.ID, a.OptionID, (SELECT TOP 1 Max(a.ID) FROM OrdShare AS a INNER JOIN ShareRevisionWarrant AS b ON a.ID = b.OrdShareID GROUP BY a.IssueDate, a.ID, a.TypeOfShareID HAVING a.TypeOfShareID IN (2,4,5,8) AND a.IssueDate <= #" & IssueDate & "# ORDER BY a.IssueDate DESC, a.ID DESC) AS OrdShareID, " & _
                         "Options.IssueDate, a.ConvStartDate, a.ConvEndDate, a.ConvFrom, a.ConvTo, Options.OptionBalance, IIf(OrdShareID Is Null,Null,(SELECT RevisedFrom FROM OptionRatioRevised WHERE OrdinaryShareID = (SELECT TOP 1 Max(a.ID) FROM OrdShare AS a INNER JOIN ShareRevisionWarrant AS b ON a.ID = b.OrdShareID GROUP BY a.IssueDate, a.ID, a.TypeOfShareID HAVING a.TypeOfShareID IN (2,4,5,8) AND a.IssueDate <= #" & IssueDate & "# ORDER BY a.IssueDate DESC, a.ID DESC) AND OptionRatioID = a.ID AND OptionID = a.OptionID)) AS RevisedFrom, IIf(OrdShareID Is Null,Null,(SELECT RevisedTo FROM OptionRatioRevised WHERE OrdinaryShareID = (SELECT TOP 1 Max(a.ID) FROM OrdShare AS a INNER JOIN ShareRevisionWarrant AS b ON a.ID = b.OrdShareID GROUP BY a.IssueDate, a.ID, a.TypeOfShareID HAVING a.TypeOfShareID IN (2,4,5,8) AND a.IssueDate <= #" & IssueDate & "# ORDER BY a.IssueDate DESC, a.ID DESC) AND OptionRatioID = a.ID AND OptionID = a.OptionID)) AS RevisedTo, IIf(RevisedFrom>0,RevisedFrom,a.ConvFrom) AS ConvertFrom, IIf(RevisedTo>0,RevisedTo,a.ConvTo) AS ConvertTo, " & _
                         "IIf(OrdShareID Is Null, Null, IIf((SELECT PreviousConvTo FROM OptionRatioRevised WHERE OrdinaryShareID = (SELECT TOP 1 Max(a.ID) FROM OrdShare AS a INNER JOIN ShareRevisionWarrant AS b ON a.ID = b.OrdShareID GROUP BY a.IssueDate, a.ID, a.TypeOfShareID HAVING a.TypeOfShareID IN (2,4,5,8) AND a.IssueDate <= #" & IssueDate & "# ORDER BY a.IssueDate DESC, a.ID DESC) AND OptionRatioID = a.ID AND OptionID = a.OptionID) > 0, (SELECT PreviousConvTo FROM OptionRatioRevised WHERE OrdinaryShareID = (SELECT TOP 1 Max(a.ID) FROM OrdShare AS a INNER JOIN ShareRevisionWarrant AS b ON a.ID = b.OrdShareID GROUP BY a.IssueDate, a.ID, a.TypeOfShareID HAVING a.TypeOfShareID IN (2,4,5,8) AND a.IssueDate <= #" & IssueDate & "# ORDER BY a.IssueDate DESC, a.ID DESC) AND OptionRatioID = a.ID AND OptionID = a.OptionID), a.ConvTo)) AS PreviousConvTo " & _
                         "FROM Options INNER JOIN OptionRatio AS a ON Options.ID = a.OptionID WHERE TypeOfShareID = 16 AND IssueDate <= #" & IssueDate & "# ORDER BY a.OptionID, a.ConvStartDate"
            Case "warrantprice"
                ' Uses the same alias hiding as warrantratio. Here b names ShareRevisionWarrant
                ' inside the innermost subqueries and OptionExercisePrice outside them, so the
                ' OptionExercisePriceID = b.ID test, being outside the innermost subquery, reads
                ' the exercise-price row.
                strSQL = "SELECT b.ID, b.OptionID, (SELECT TOP 1 Max(a.ID) FROM OrdShare AS a INNER JOIN ShareRevisionWarrant AS b ON a.ID = b.OrdShareID GROUP BY a.IssueDate, a.ID, a.TypeOfShareID HAVING a.TypeOfShareID IN (2,4,5,8) AND a.IssueDate <= #" & IssueDate & "# ORDER BY a.IssueDate DESC, a.ID DESC) AS OrdShareID, " & _
                         "Options.IssueDate, b.DateFrom, b.DateTo, b.Price, Options.OptionBalance, iif(OrdShareID Is Null,Null, (SELECT RevisedPrice FROM OptionPriceRevised WHERE OptionExercisePriceID = b.ID AND OptionID = b.OptionID AND OrdinaryShareID = (SELECT TOP 1 Max(a.ID) FROM OrdShare AS a INNER JOIN ShareRevisionWarrant AS b ON a.ID = b.OrdShareID GROUP BY a.IssueDate, a.ID, a.TypeOfShareID HAVING a.TypeOfShareID IN (2,4,5,8) AND a.IssueDate <= #" & IssueDate & "# ORDER BY a.IssueDate DESC, a.ID DESC))) AS RevisedPrice, IIf(RevisedPrice>0,RevisedPrice,b.Price) AS ConvertPrice, " & _
                         "IIf(OrdShareID Is Null, Null, IIf((SELECT PreviousConvPrice FROM OptionPriceRevised WHERE OptionExercisePriceID = b.ID AND OptionID = b.OptionID AND OrdinaryShareID = (SELECT TOP 1 Max(a.ID) FROM OrdShare AS a INNER JOIN ShareRevisionWarrant AS b ON a.ID = b.OrdShareID GROUP BY a.IssueDate, a.ID, a.TypeOfShareID HAVING a.TypeOfShareID IN (2,4,5,8) AND a.IssueDate <= #" & IssueDate & "# ORDER BY a.IssueDate DESC, a.ID DESC)) > 0, (SELECT PreviousConvPrice FROM OptionPriceRevised WHERE OptionExercisePriceID = b.ID AND OptionID = b.OptionID AND OrdinaryShareID = (SELECT TOP 1 Max(a.ID) FROM OrdShare AS a INNER JOIN ShareRevisionWarrant AS b ON a.ID = b.OrdShareID GROUP BY a.IssueDate, a.ID, a.TypeOfShareID HAVING a.TypeOfShareID IN (2,4,5,8) AND a.IssueDate <= #" & IssueDate & "# ORDER BY a.IssueDate DESC, a.ID DESC)), b.Price)) AS PreviousConvPrice " & _
                         "FROM Options INNER JOIN OptionExercisePrice AS b ON Options.ID = b.OptionID WHERE TypeOfShareID = 16 AND IssueDate <= #" & IssueDate & "# ORDER BY b.OptionID, b.DateFrom"
            Case "loanstock" 'Loan Stock Ratio
                ' Filters LoanStock by IssueDate without a type test and adds LoanStockBalance.
                ' The action is the newest OrdShare of type 2, 4, 5 or 8 present in ShareRevisonLS
                ' on or before the cutoff, and PreviousConvTo falls back to a.ConvTo as in the
                ' option case.
                strSQL = "SELECT a.ID, a.LoanStockID, (SELECT TOP 1 Max(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisonLS ON OrdShare.ID = ShareRevisonLS.OrdShareID GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC) AS OrdShareID, " & _
                         "LoanStock.IssueDate, a.ConvStartDate, a.ConvEndDate, a.ConvFrom, a.ConvTo, LoanStock.LoanStockBalance, iif(OrdShareID Is Null,Null,(SELECT RevisedFrom FROM LoanStockRevisedRatio WHERE LoanStockRatioID = a.ID AND LoanStockID = a.LoanStockID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisonLS ON OrdShare.ID = ShareRevisonLS.OrdShareID GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS RevisedFrom, iif(OrdShareID Is Null,Null,(SELECT RevisedTo FROM LoanStockRevisedRatio WHERE LoanStockRatioID = a.ID AND LoanStockID = a.LoanStockID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisonLS ON OrdShare.ID = ShareRevisonLS.OrdShareID GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS RevisedTo, iif(RevisedFrom > 0, RevisedFrom, a.ConvFrom) AS ConvertFrom, iif(RevisedTo > 0, RevisedTo, a.ConvTo) AS ConvertTo, " & _
                         "iif(OrdShareID Is Null,Null, iif((SELECT PreviousConvTo FROM LoanStockRevisedRatio WHERE LoanStockRatioID = a.ID AND LoanStockID = a.LoanStockID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisonLS ON OrdShare.ID = ShareRevisonLS.OrdShareID GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC)) > 0, (SELECT PreviousConvTo FROM LoanStockRevisedRatio WHERE LoanStockRatioID = a.ID AND LoanStockID = a.LoanStockID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisonLS ON OrdShare.ID = ShareRevisonLS.OrdShareID GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC)),a.ConvTo)) AS PreviousConvTo " & _
                         "FROM LoanStock INNER JOIN LoanStockRatio AS a ON LoanStock.ID = a.LoanStockID WHERE IssueDate <= #" & IssueDate & "# ORDER BY a.LoanStockID, a.ConvStartDate"
            Case "prefshare" 'Preference Share
                ' Adds PrefShareBalance and keeps only PrefShare rows of TypeOfShareID 9. The
                ' action found through ShareRevisionPref (aliased pref) supplies the revised and
                ' previous rates, and ConvertTo and PreviousConvTo fall back to ConvRateTo.
                strSQL = "SELECT a.ID, a.PrefShareID, (SELECT TOP 1 Max(OrdShare.ID) FROM ShareRevisionPref AS pref INNER JOIN OrdShare ON pref.OrdShareID = OrdShare.ID GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY  OrdShare.IssueDate DESC, OrdShare.ID DESC) AS OrdShareID, " & _
                         "PrefShare.IssueDate, a.ConvStartDate, a.ConvEndDate, a.ConvRateFrom, a.ConvRateTo, PrefShare.PrefShareBalance, IIf(OrdShareID Is Null,Null,(SELECT RevisedFrom FROM PrefRevisedRatio WHERE PrefShareID = a.PrefShareID AND PrefShareRatioID = a.ID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) FROM ShareRevisionPref AS pref INNER JOIN OrdShare ON pref.OrdShareID = OrdShare.ID GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY  OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS RevisedFrom, IIf(OrdShareID Is Null,Null,(SELECT RevisedTo FROM PrefRevisedRatio WHERE PrefShareID = a.PrefShareID AND PrefShareRatioID = a.ID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) FROM ShareRevisionPref AS pref INNER JOIN OrdShare ON pref.OrdShareID = OrdShare.ID GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY  OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS RevisedTo, IIf(RevisedFrom>0,RevisedFrom,a.ConvRateFrom) AS ConvertFrom, IIf(RevisedTo>0, RevisedTo,a.ConvRateTo) AS ConvertTo, " & _
                         "IIf(OrdShareID Is Null,Null,IIf((SELECT PreviousConvTo FROM PrefRevisedRatio WHERE PrefShareID = a.PrefShareID AND PrefShareRatioID = a.ID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) FROM ShareRevisionPref AS pref INNER JOIN OrdShare ON pref.OrdShareID = OrdShare.ID GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC))>0, (SELECT PreviousConvTo FROM PrefRevisedRatio WHERE PrefShareID = a.PrefShareID AND PrefShareRatioID = a.ID AND OrdinaryShareID = (SELECT TOP 1 Max(OrdShare.ID) FROM ShareRevisionPref AS pref INNER JOIN OrdShare ON pref.OrdShareID = OrdShare.ID GROUP BY OrdShare.IssueDate, OrdShare.ID, OrdShare.TypeOfShareID HAVING TypeOfShareID IN (2,4,5,8) AND IssueDate <= #" & IssueDate & "# ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC)) ,a.ConvRateTo)) AS PreviousConvTo " & _
                         "FROM PrefShare INNER JOIN PrefShareRatio AS a ON PrefShare.ID = a.PrefShareID WHERE TypeOfShareID = 9 AND IssueDate <= #" & IssueDate & "# ORDER BY a.PrefShareID, a.ConvStartDate"
        End Select

        ' The table is ordered by instrument ID and then by ConvStartDate or DateFrom, so each
        ' instrument's periods arrive together in date order.
        dtBSR = dtblMain(strSQL)
        Return dtBSR
    End Function

    ''' <summary>
    ''' For one corporate action, given as an OrdShare ID in intBonusID, returns each conversion
    ''' ratio or exercise price of the instruments linked to it. Each row shows the value that
    ''' action set (RevisedTo or RevisedPrice) beside the value in force just before it. An ID whose
    ''' OrdShare type is not 2, 4, 5 or 8, or to which no instrument is linked, gives no rows.
    ''' </summary>
    Public Function GetBSRCellDCDataTable(ByVal strShareType As String, ByVal intBonusID As Integer) As DataTable
        Dim dtBSR As DataTable
        Dim strSQL As String = ""
        Dim strSQLJoin As String = ""
        ' Set to Nothing here, and dtblMain is called only inside a matching Case, so an unknown
        ' strShareType returns Nothing rather than a table. Callers must check for Nothing.
        dtBSR = Nothing

        Select Case strShareType
            Case "optionratio" 'Option Ratio  
                ' RevisedTo is the revision stored for this action, passed through Format so it
                ' comes back as text; RevisedFrom is just ConvFrom. PreviousConvTo uses the
                ' nearest earlier linked action: the inner IIf in the WHERE clause yields Null,
                ' and so drops the candidate, when it has the same date and a higher ID. Example:
                ' for action 9, candidates 7 and 11 on the same date and 4 on an earlier date
                ' leave 7 and 4, and 7 wins. With no candidate left, the column is a.ConvTo.
                strSQLJoin = "SELECT a.ID, a.OptionID, b.ID AS OrdShareID, b.IssueDate, a.ConvStartDate, a.ConvEndDate, a.ConvFrom, a.ConvTo, a.ConvFrom AS RevisedFrom, Format((SELECT RevisedTo FROM OptionRatioRevised WHERE OptionRatioID = a.ID AND OptionID = a.OptionID AND OrdinaryShareID = b.ID), '###############.################') AS RevisedTo, " & _
                               "IIf((SELECT TOP 1 OrdShare.ID FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID WHERE TypeOfShareID IN (2,4,5,8) AND IssueDate <= b.IssueDate AND OptionID = a.OptionID AND OrdShare.ID <> b.ID AND IIf(IssueDate = b.IssueDate, IIf(OrdShare.ID > b.ID, Null, OrdShare.ID), OrdShare.ID) ORDER BY IssueDate DESC, OrdShare.ID DESC) Is Null, a.ConvTo, (SELECT RevisedTo FROM OptionRatioRevised WHERE OptionRatioID = a.ID AND OptionID = a.OptionID AND OrdinaryShareID = (SELECT TOP 1 OrdShare.ID FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID WHERE TypeOfShareID IN (2,4,5,8) AND IssueDate <= b.IssueDate AND OptionID = a.OptionID AND OrdShare.ID <> b.ID AND IIf(IssueDate = b.IssueDate, IIf(OrdShare.ID > b.ID, Null, OrdShare.ID), OrdShare.ID) ORDER BY IssueDate DESC, OrdShare.ID DESC))) AS PreviousConvTo, " & _
                               "a.ConvFrom AS ConvertFrom, " & _
                               "IIf(RevisedTo>0,RevisedTo,a.ConvTo) AS ConvertTo " & _
                         "FROM ((OptionRatio AS a INNER JOIN Options ON a.OptionID = Options.ID) INNER JOIN ShareRevisionOption ON Options.ID = ShareRevisionOption.OptionID) INNER JOIN OrdShare AS b ON ShareRevisionOption.OrdShareID = b.ID " & _
                         "WHERE b.TypeOfShareID In (2,4,5,8) AND b.ID = " & intBonusID & " ORDER BY a.OptionID, a.ConvStartDate"
                dtBSR = dtblMain(strSQLJoin)
            Case "optionprice" 'Option Exercise Price
                ' Applies the same previous-action rule to exercise prices. This case names its
                ' column PreviousCPrice, while warrantprice names it PreviousConvPrice, so code
                ' that reads both must use the right name. ConvertPrice is RevisedPrice when
                ' positive, otherwise a.Price.
                strSQLJoin = "SELECT a.ID, a.OptionID, c.ID AS OrdShareID, c.IssueDate, a.DateFrom, a.DateTo, a.Price, Format((SELECT RevisedPrice FROM OptionPriceRevised WHERE OptionExercisePriceID = a.ID AND OptionID = a.OptionID AND OrdinaryShareID = c.ID),'###############.################') AS RevisedPrice, iif(RevisedPrice>0,RevisedPrice,a.Price) AS ConvertPrice, " & _
                             "IIf((SELECT TOP 1 OrdShare.ID FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID WHERE TypeOfShareID IN (2,4,5,8) AND IssueDate <= c.IssueDate AND OptionID = a.OptionID AND OrdShare.ID <> c.ID AND IIf(IssueDate = c.IssueDate, IIf(OrdShare.ID > c.ID, Null, OrdShare.ID), OrdShare.ID) ORDER BY IssueDate DESC, OrdShare.ID DESC) Is Null, a.Price, (SELECT RevisedPrice FROM OptionPriceRevised WHERE OptionExercisePriceID = a.ID AND OptionID = a.OptionID AND OrdinaryShareID = (SELECT TOP 1 OrdShare.ID FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID WHERE TypeOfShareID IN (2,4,5,8) AND IssueDate <= c.IssueDate AND OptionID = a.OptionID AND OrdShare.ID <> c.ID AND IIf(IssueDate = c.IssueDate, IIf(OrdShare.ID > c.ID, Null, OrdShare.ID), OrdShare.ID) ORDER BY IssueDate DESC, OrdShare.ID DESC))) AS PreviousCPrice " & _
                         "FROM ((OptionExercisePrice AS a INNER JOIN Options ON a.OptionID = Options.ID) INNER JOIN ShareRevisionOption ON Options.ID = ShareRevisionOption.OptionID) INNER JOIN OrdShare AS c ON ShareRevisionOption.OrdShareID = c.ID " & _
                         "WHERE c.TypeOfShareID In (2,4,5,8) AND c.ID = " & intBonusID & " ORDER BY a.OptionID, a.DateFrom"
                dtBSR = dtblMain(strSQLJoin)
            Case "warrantratio"
                ' Links the action to warrants through ShareRevisionWarrant.WarrantSubCatID =
                ' Options.SubCategoryID, both for the outer rows and for the earlier-action
                ' search. An action linked to a sub-category therefore applies to each Options row
                ' with that SubCategoryID.
                strSQLJoin = "SELECT a.ID, a.OptionID, d.ID AS OrdShareID, d.IssueDate, a.ConvStartDate, a.ConvEndDate, a.ConvFrom, a.ConvTo, a.ConvFrom AS RevisedFrom, FORMAT((SELECT RevisedTo FROM OptionRatioRevised WHERE OptionRatioID = a.ID AND OptionID = a.OptionID AND OrdinaryShareID = d.ID), '###############.#################') AS RevisedTo, " & _
                             "IIf((SELECT TOP 1 OrdShare.ID FROM (Options INNER JOIN ShareRevisionWarrant ON Options.SubCategoryID = ShareRevisionWarrant.WarrantSubCatID) INNER JOIN OrdShare ON ShareRevisionWarrant.OrdShareID = OrdShare.ID WHERE OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <= d.IssueDate AND Options.ID = a.OptionID AND OrdShare.ID <> d.ID AND IIf(OrdShare.IssueDate = d.IssueDate, IIf(OrdShare.ID > d.ID, Null, OrdShare.ID), OrdShare.ID) ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC) Is Null, a.ConvTo, (SELECT RevisedTo FROM OptionRatioRevised WHERE OptionRatioID = a.ID AND OptionID = a.OptionID AND OrdinaryShareID = (SELECT TOP 1 OrdShare.ID FROM (Options INNER JOIN ShareRevisionWarrant ON Options.SubCategoryID = ShareRevisionWarrant.WarrantSubCatID) INNER JOIN OrdShare ON ShareRevisionWarrant.OrdShareID = OrdShare.ID WHERE OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <= d.IssueDate AND Options.ID = a.OptionID AND OrdShare.ID <> d.ID AND IIf(OrdShare.IssueDate = d.IssueDate, IIf(OrdShare.ID > d.ID, Null, OrdShare.ID), OrdShare.ID) ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS PreviousConvTo, " & _
                             "a.ConvFrom AS ConvertFrom, " & _
                             "IIf(RevisedTo>0,RevisedTo,a.ConvTo) AS ConvertTo " & _
                         "FROM ((OptionRatio AS a INNER JOIN Options AS b ON a.OptionID = b.ID) INNER JOIN ShareRevisionWarrant AS c ON b.SubCategoryID = c.WarrantSubCatID) INNER JOIN OrdShare AS d ON c.OrdShareID = d.ID " & _
                         "WHERE d.TypeOfShareID In (2,4,5,8) AND d.ID = " & intBonusID & " ORDER BY a.OptionID, a.ConvStartDate"
                dtBSR = dtblMain(strSQLJoin)
            Case "warrantprice"
                ' The exercise-price form of warrantratio. Its FROM clause nests the OrdShare join
                ' inside ShareRevisionWarrant, which yields the same rows as the chained joins of
                ' the other cases.
                strSQLJoin = "SELECT a.ID, a.OptionID, d.ID AS OrdShareID, d.IssueDate, a.DateFrom, a.DateTo, a.Price, FORMAT((SELECT RevisedPrice FROM OptionPriceRevised WHERE OptionExercisePriceID = a.ID AND OptionID = a.OptionID AND OrdinaryShareID = d.ID),'###############.################') AS RevisedPrice, iif(RevisedPrice>0,RevisedPrice,a.Price) AS ConvertPrice, " & _
                             "IIf((SELECT TOP 1 OrdShare.ID FROM (Options INNER JOIN ShareRevisionWarrant ON Options.SubCategoryID = ShareRevisionWarrant.WarrantSubCatID) INNER JOIN OrdShare ON ShareRevisionWarrant.OrdShareID = OrdShare.ID WHERE OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <= d.IssueDate AND Options.ID = a.OptionID AND OrdShare.ID <> d.ID AND IIf(OrdShare.IssueDate = d.IssueDate, IIf(OrdShare.ID > d.ID, Null, OrdShare.ID), OrdShare.ID) ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC) Is Null, a.Price, (SELECT RevisedPrice FROM OptionPriceRevised WHERE OptionExercisePriceID = a.ID AND OptionID = a.OptionID AND OrdinaryShareID = (SELECT TOP 1 OrdShare.ID FROM (Options INNER JOIN ShareRevisionWarrant ON Options.SubCategoryID = ShareRevisionWarrant.WarrantSubCatID) INNER JOIN OrdShare ON ShareRevisionWarrant.OrdShareID = OrdShare.ID WHERE OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <= d.IssueDate AND Options.ID = a.OptionID AND OrdShare.ID <> d.ID AND IIf(OrdShare.IssueDate = d.IssueDate, IIf(OrdShare.ID > d.ID, Null, OrdShare.ID), OrdShare.ID) ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS PreviousConvPrice " & _
                         "FROM (OptionExercisePrice AS a INNER JOIN Options as b ON a.OptionID = b.ID) INNER JOIN (ShareRevisionWarrant AS c INNER JOIN OrdShare AS d ON c.OrdShareID = d.ID) ON b.SubCategoryID = c.WarrantSubCatID " & _
                         "WHERE d.TypeOfShareID In(2,4,5,8) AND d.ID = " & intBonusID & " ORDER BY a.OptionID, a.DateFrom"
                dtBSR = dtblMain(strSQLJoin)
            Case "loanstock"
                ' Uses the ShareRevisonLS sub-category link. When an earlier linked action exists
                ' but stored no LoanStockRevisedRatio row for this ratio, the lookup yields Null
                ' for PreviousConvTo rather than b.ConvTo; b.ConvTo is used only when no earlier
                ' action exists at all. The same holds in the other cases.
                strSQLJoin = "SELECT b.ID, b.LoanStockID, d.ID AS OrdShareID, d.IssueDate, b.ConvStartDate, b.ConvEndDate, b.ConvFrom, b.ConvTo, b.ConvFrom AS RevisedFrom, FORMAT((SELECT RevisedTo FROM LoanStockRevisedRatio WHERE LoanStockRatioID = b.ID AND LoanStockID = b.LoanStockID AND OrdinaryShareID = d.ID), '##############.################') AS RevisedTo, " & _
                             "IIf((SELECT TOP 1 OrdShare.ID FROM (LoanStock INNER JOIN ShareRevisonLS ON LoanStock.SubCategoryID = ShareRevisonLS.LSSubCatID) INNER JOIN OrdShare ON ShareRevisonLS.OrdShareID = OrdShare.ID WHERE OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <= d.IssueDate AND LoanStock.ID = b.LoanStockID AND OrdShare.ID <> d.ID AND IIf(OrdShare.IssueDate = d.IssueDate, IIf(OrdShare.ID > d.ID, Null, OrdShare.ID), OrdShare.ID) ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC) Is Null, " & _
                             " b.ConvTo, " & _
                             "(SELECT RevisedTo FROM LoanStockRevisedRatio WHERE LoanStockRatioID = b.ID AND LoanStockID = b.LoanStockID AND OrdinaryShareID = (SELECT TOP 1 OrdShare.ID FROM (LoanStock INNER JOIN ShareRevisonLS ON LoanStock.SubCategoryID = ShareRevisonLS.LSSubCatID) INNER JOIN OrdShare ON ShareRevisonLS.OrdShareID = OrdShare.ID WHERE OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <= d.IssueDate AND LoanStock.ID = b.LoanStockID AND OrdShare.ID <> d.ID AND IIf(OrdShare.IssueDate = d.IssueDate, IIf(OrdShare.ID > d.ID, Null, OrdShare.ID), OrdShare.ID) ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS PreviousConvTo, " & _
                             "b.ConvFrom AS ConvertFrom, " & _
                             "IIf(RevisedTo>0,RevisedTo,b.ConvTo) AS ConvertTo " & _
                             "FROM ((LoanStock INNER JOIN LoanStockRatio AS b ON LoanStock.ID = b.LoanStockID) INNER JOIN ShareRevisonLS AS c ON LoanStock.SubCategoryID = c.LSSubCatID) INNER JOIN OrdShare AS d ON c.OrdShareID = d.ID " & _
                         "WHERE d.TypeOfShareID In (2,4,5,8) AND d.ID  = " & intBonusID & " ORDER BY b.LoanStockID, b.ConvStartDate"
                dtBSR = dtblMain(strSQLJoin)
            Case "prefshare" 'Preference Share
                ' Follows the same rule with ShareRevisionPref and PrefRevisedRatio. ConvRateFrom
                ' is returned as RevisedFrom and ConvertFrom, and ConvRateTo is the fallback for
                ' both ConvertTo and PreviousConvTo.
                strSQLJoin = "SELECT b.ID, b.PrefShareID, d.ID AS OrdShareID, d.IssueDate, b.ConvStartDate, b.ConvEndDate, b.ConvRateFrom, b.ConvRateTo, b.ConvRateFrom AS RevisedFrom, FORMAT((SELECT RevisedTo FROM PrefRevisedRatio WHERE PrefShareID = b.PrefShareID AND PrefShareRatioID = b.ID AND OrdinaryShareID = d.ID), '###############.################') AS RevisedTo, " & _
                             "IIf((SELECT Top 1 OrdShare.ID FROM (PrefShare INNER JOIN ShareRevisionPref ON PrefShare.SubCategoryID = ShareRevisionPref.PrefSubCatID) INNER JOIN OrdShare ON ShareRevisionPref.OrdShareID = OrdShare.ID WHERE OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <=d.IssueDate AND PrefShare.ID = b.PrefShareID AND OrdShare.ID <> d.ID AND iif(OrdShare.IssueDate = d.IssueDate, iif(OrdShare.ID > d.ID, Null, OrdShare.ID), OrdShare.ID) ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC) Is Null, b.ConvRateTo, (SELECT RevisedTo FROM PrefRevisedRatio WHERE PrefShareRatioID = b.ID AND PrefShareID = b.PrefShareID AND OrdinaryShareID = (SELECT Top 1 OrdShare.ID FROM (PrefShare INNER JOIN ShareRevisionPref ON PrefShare.SubCategoryID = ShareRevisionPref.PrefSubCatID) INNER JOIN OrdShare ON ShareRevisionPref.OrdShareID = OrdShare.ID WHERE OrdShare.TypeOfShareID IN (2,4,5,8) AND OrdShare.IssueDate <=d.IssueDate AND PrefShare.ID = b.PrefShareID AND OrdShare.ID <> d.ID AND iif(OrdShare.IssueDate = d.IssueDate, iif(OrdShare.ID > d.ID, Null, OrdShare.ID), OrdShare.ID) ORDER BY OrdShare.IssueDate DESC, OrdShare.ID DESC))) AS  PreviousConvTo, b.ConvRateFrom AS ConvertFrom, IIf(RevisedTo>0,RevisedTo,b.ConvRateTo) AS ConvertTo " & _
                         "FROM ((PrefShare INNER JOIN PrefShareRatio AS b ON PrefShare.ID = b.PrefShareID) INNER JOIN ShareRevisionPref AS c ON PrefShare.SubCategoryID = c.PrefSubCatID) INNER JOIN OrdShare AS d ON c.OrdShareID = d.ID WHERE d.TypeOfShareID IN (2,4,5,8) AND d.ID = " & intBonusID & " ORDER BY b.PrefShareID, b.ConvStartDate"
                dtBSR = dtblMain(strSQLJoin)
        End Select

        Return dtBSR
    End Function

    ''' <summary>
    ''' Returns True when OrdShare has at least one row of TypeOfShareID 1 issued on or before
    ''' strIssueDate. Otherwise it shows a warning and returns False. The two optional arguments
    ''' only choose which variant of the strClsErrorMsgEFMP text is shown.
    ''' </summary>
    Public Function CheckFullMrkPrice(ByVal strIssueDate As String, Optional ByVal blnSolleZoReport As Boolean = False, Optional ByVal strFirstYear As String = "") As Boolean
        Dim intCount As Integer
        Dim strSQL As String
        Dim msg As String
        strSQL = "SELECT Count(ID) FROM OrdShare WHERE TypeOfShareID = 1 AND IssueDate <= #" & strIssueDate & "#"
        intCount = SelectInt32FromDB(strSQL)
        ' A count of zero is the only failing case. MsgBox is modal, so False reaches the caller
        ' only after the user closes the message.
        If (intCount = 0) Then
            If Not blnSolleZoReport Then
                msg = strClsErrorMsgEFMP(strIssueDate, False, "")
            Else
                ' Any non-empty strFirstYear is reduced to the flag "Yes"; its own text is not
                ' passed on.
                If strFirstYear = "" Then
                    msg = strClsErrorMsgEFMP(strIssueDate, True, "")
                Else
                    msg = strClsErrorMsgEFMP(strIssueDate, True, "Yes")
                End If
            End If
            MsgBox(msg, vbExclamation, strErrorMsgTitle)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Totals one column of DivPaymentDetails for a month and share. Div sums PayamentAmt where
    ''' TypeOfShare is 9, Int sums PayamentAmt where it is 11, and Bond sums PayBondDiscount where
    ''' it is 11. The total comes back through SelectInt64FromDB as an Int64.
    ''' </summary>
    Public Function sumDivPayDetails(ByVal strType As String, ByVal intMonthID As Integer, ByVal intShareID As Integer) As Int64
        Dim strSQL As String = ""
        sumDivPayDetails = 0

        Select Case strType
            Case "Div"
                ' IIf(SUM(x) > 0, SUM(x), 0) turns the Null sum that Jet gives for no matching
                ' rows into 0. It also turns a negative total into 0. Example: rows of 300 and
                ' -500 give 0, not -200.
                strSQL = "SELECT IIf(SUM(PayamentAmt)> 0,SUM(PayamentAmt),0) FROM DivPaymentDetails WHERE MonthId = " & intMonthID & " AND ShareId = " & intShareID & " AND TypeOfShare = 9"
            Case "Int"
                strSQL = "SELECT IIf(SUM(PayamentAmt)>0,SUM(PayamentAmt),0) FROM DivPaymentDetails WHERE MonthId = " & intMonthID & " AND ShareId = " & intShareID & " AND TypeOfShare = 11"
            Case "Bond"
                strSQL = "SELECT IIf(SUM(PayBondDiscount)>0,SUM(PayBondDiscount),0) FROM DivPaymentDetails WHERE MonthId = " & intMonthID & " AND ShareId = " & intShareID & " AND TypeOfShare = 11"
        End Select

        sumDivPayDetails = SelectInt64FromDB(strSQL)

    End Function

    ''' <summary>
    ''' Totals DividentAmt for one month and instrument from the chosen monthly schedule. Div reads
    ''' DivPaymentPSMonthly by PrefShareId, Int reads DivPaymentLSMonthly by LSId, and Bond reads
    ''' DivPaymentDisLSMonthly by LSId. The same Null-or-negative-to-zero rule as sumDivPayDetails
    ''' applies.
    ''' </summary>
    Public Function sumDivPaymentMonthly(ByVal strType As String, ByVal intMonthID As Integer, ByVal intID As Integer) As Int64

        Dim strSQL As String = ""

        Select Case strType
            Case "Div"
                strSQL = "SELECT IIf(Sum(DividentAmt)>0,Sum(DividentAmt),0) FROM DivPaymentPSMonthly WHERE MonthId = " & intMonthID & " AND PrefShareId = " & intID
            Case "Int"
                strSQL = "SELECT IIf(Sum(DividentAmt)>0,Sum(DividentAmt),0) FROM DivPaymentLSMonthly WHERE MonthId = " & intMonthID & " AND LSId = " & intID
            Case "Bond"
                strSQL = "SELECT IIf(Sum(DividentAmt)>0,Sum(DividentAmt),0) FROM DivPaymentDisLSMonthly WHERE MonthId = " & intMonthID & " AND LSId = " & intID
        End Select

        sumDivPaymentMonthly = SelectInt64FromDB(strSQL)

    End Function

    ''' <summary>
    ''' Encrypts strText with DESCryptoServiceProvider in its default CBC mode with PKCS7 padding
    ''' and returns the bytes as Base64. The key is the UTF-8 bytes of the first 8 characters of
    ''' strEncrKey, and the IV is the fixed array below. Example: 3 bytes of text pad to one 8-byte
    ''' block and give 12 Base64 characters. Exactly 8 bytes gain a full padding block, giving 16
    ''' bytes and 24 characters.
    ''' </summary>
    Public Function Encrypt(ByVal strText As String, ByVal strEncrKey As String) As String
        Dim byKey() As Byte = {}
        Dim Result As String
        ' Must stay identical to the IV in Decrypt. With a different IV in CBC mode, the first 8
        ' bytes of the recovered text come out wrong.
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}

        Try
            ' DES needs exactly 8 key bytes. A key shorter than 8 characters, or one whose first 8
            ' characters take more than 8 bytes in UTF-8, makes CreateEncryptor throw, and the
            ' Catch turns that into the returned text.
            byKey = System.Text.Encoding.UTF8.GetBytes(Microsoft.VisualBasic.Left(strEncrKey, 8))
            Dim des As New DESCryptoServiceProvider
            Dim inputByteArray() As Byte = Encoding.UTF8.GetBytes(strText)
            Dim ms As New MemoryStream
            Dim cs As New CryptoStream(ms, des.CreateEncryptor(byKey, IV),
            CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            ' FlushFinalBlock writes the padded last block. Reading ms before this call would lose
            ' the final block of output.
            cs.FlushFinalBlock()

            Result = Convert.ToBase64String(ms.ToArray)
        Catch ex As Exception
            ' On any exception, the exception message is returned in place of Base64, so the
            ' result is plain text rather than ciphertext.
            Result = ex.Message
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Reverses Encrypt: it decodes the Base64, decrypts with DES using the first 8 characters of
    ''' sDecrKey and the same fixed IV, and reads the bytes as UTF-8. Invalid Base64, a bad key
    ''' length, or a wrong key that breaks the padding is caught, and the exception message is
    ''' returned instead of the plaintext. A wrong key can also pass the padding check and return
    ''' garbled text.
    ''' </summary>
    Public Function Decrypt(ByVal strText As String, ByVal sDecrKey As String) As String
        Dim byKey() As Byte = {}
        Dim Result As String
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        ' strText.Length is evaluated here, outside the Try, so a Nothing strText throws
        ' NullReferenceException to the caller instead of producing a message. The array sized
        ' here is replaced by FromBase64String inside the Try.
        Dim inputByteArray(strText.Length) As Byte
        Try
            byKey = System.Text.Encoding.UTF8.GetBytes(Microsoft.VisualBasic.Left(sDecrKey, 8))
            Dim des As New DESCryptoServiceProvider
            inputByteArray = Convert.FromBase64String(strText)
            Dim ms As New MemoryStream
            ' Decryption also writes through a CryptoStream into ms. FlushFinalBlock checks and
            ' removes the padding, and that is where a wrong key usually throws.
            Dim cs As New CryptoStream(ms, des.CreateDecryptor(byKey, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Dim encoding As System.Text.Encoding
            encoding = System.Text.Encoding.UTF8
            Result = encoding.GetString(ms.ToArray)
        Catch ex As Exception
            Result = ex.Message
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Finds the first dtLoginAction row whose formCode equals strText and returns its SaveAction,
    ''' updateAction and DeleteAction at the FormAccess indices 0, 1 and 2. rowData(3) allocates
    ''' four slots, so index 3 is returned as Nothing. With no match all four are Nothing. A DBNull
    ''' in one of the three columns of the matched row cannot convert to String and throws
    ''' InvalidCastException.
    ''' </summary>
    Public Function LoginAction(ByVal strText As String) As String()
        Dim rowData(3) As String
        For Each dtRow As DataRow In dtLoginAction.Rows
            If dtRow.Item("formCode") = strText Then
                rowData(0) = dtRow.Item("SaveAction")
                rowData(1) = dtRow.Item("updateAction")
                rowData(2) = dtRow.Item("DeleteAction")
                Exit For
            End If
        Next
        Return rowData
    End Function

    ''' <summary>
    ''' Returns the preference shares ("PrefShare") or loan stocks ("LoanStock") outstanding in the
    ''' window from strStartDate to strEndDate. A row qualifies when its ExpiryDate is on or after
    ''' the start, its IssueDate is on or before the end, and its balance is positive. Each row also
    ''' carries the year, quarter and month IDs whose ranges contain the IssueDate, and the
    ''' SubCategory Name. These keys are capitalised, unlike the prefShare/loanStock keys of the
    ''' schedule methods.
    ''' </summary>
    Public Function GetSubCat(ByVal strSubCateType As String, ByVal strStartDate As String, ByVal strEndDate As String) As DataTable
        Dim dtblSubCat As DataTable
        Dim strSQL As String = ""

        Select Case strSubCateType
            Case "PrefShare"
                ' The comma in the FROM clause cross-joins the period chain with the securities,
                ' and the three BETWEEN tests keep only the period rows containing IssueDate.
                ' Example: a share issued mid-March pairs with the year, quarter and month whose
                ' ranges cover that day. An IssueDate outside every PeriodMonth range drops the
                ' share, and overlapping period ranges would return it more than once.
                strSQL = "SELECT PrefShare.ID, SubCategoryID, IssueDate, ExpiryDate, PeriodYear.ID AS YearID, PeriodQuarter.Id AS QuarterID, PeriodMonth.Id AS MonthID, Name " & _
                         "FROM (PeriodYear INNER JOIN PeriodQuarter ON PeriodYear.ID = PeriodQuarter.YearID) INNER JOIN PeriodMonth ON (PeriodYear.ID = PeriodMonth.YearID) AND (PeriodQuarter.Id = PeriodMonth.QuarterId), PrefShare INNER JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID " & _
                         "WHERE ExpiryDate >= #" & strStartDate & "# AND IssueDate <= #" & strEndDate & "# AND PrefShareBalance > 0 AND (IssueDate BETWEEN PeriodYear.StartDate AND PeriodYear.EndDate) AND (IssueDate BETWEEN PeriodQuarter.StartDate AND PeriodQuarter.EndDate) AND (IssueDate BETWEEN PeriodMonth.StartDate AND PeriodMonth.EndDate)"
            Case "LoanStock"
                strSQL = "SELECT LoanStock.ID, SubCategoryID, IssueDate, ExpiryDate, PeriodYear.ID AS YearID, PeriodQuarter.Id AS QuarterID, PeriodMonth.Id AS MonthID, Name " & _
                         "FROM (PeriodYear INNER JOIN PeriodQuarter ON PeriodYear.ID = PeriodQuarter.YearID) INNER JOIN PeriodMonth ON (PeriodQuarter.Id = PeriodMonth.QuarterId) AND (PeriodYear.ID = PeriodMonth.YearID), LoanStock INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID " & _
                         "WHERE ExpiryDate >= #" & strStartDate & "# AND IssueDate <= #" & strEndDate & "#  AND LoanStockBalance > 0 AND (IssueDate BETWEEN PeriodYear.StartDate AND PeriodYear.EndDate) AND (IssueDate BETWEEN PeriodQuarter.StartDate AND PeriodQuarter.EndDate) AND (IssueDate BETWEEN PeriodMonth.StartDate AND PeriodMonth.EndDate)"
        End Select

        dtblSubCat = dtblMain(strSQL)

        Return dtblSubCat
    End Function

    ''' <summary>
    ''' Checks that a payment schedule exists for an instrument in a year. It returns True when the
    ''' monthly table for strType has at least one row with that YearId and instrument ID. Otherwise
    ''' it shows strClsErrorMsgE with "div", "int" or "bond", strName and strYear, and returns
    ''' False. The keys are prefShare, loanStock and DisCounted; an unknown key that reaches the
    ''' failure branch shows no message but still returns False.
    ''' </summary>
    Public Function CalPayDivSchedule(ByVal strType As String, ByVal intYearID As Integer, ByVal intID As Integer, ByVal strName As String, ByVal strYear As String) As Boolean
        ' Int16 holds at most 32767, so a larger count throws OverflowException when assigned.
        Dim intCount As Int16
        Dim strSQL As String = ""

        Select Case strType
            Case "prefShare"
                strSQL = "SELECT Count(ID) FROM DivPaymentPSMonthly WHERE YearId = " & intYearID & " AND PrefShareId = " & intID
            Case "loanStock"
                strSQL = "SELECT Count(ID) FROM DivPaymentLSMonthly WHERE YearId = " & intYearID & " AND LSId = " & intID
            Case "DisCounted"
                strSQL = "SELECT Count(ID) FROM DivPaymentDisLSMonthly WHERE YearId = " & intYearID & " AND LSId = " & intID
        End Select

        intCount = SelectInt32FromDB(strSQL)

        If intCount > 0 Then
            Return True
        Else
            Dim msg As String
            Dim msg1 As String
            Dim msg2 As String
            Select Case strType
                Case "prefShare"
                    msg = strClsErrorMsgE("div", strName, strYear)
                    MsgBox(msg, vbExclamation, strErrorMsgTitle)
                Case "loanStock"

                    msg1 = strClsErrorMsgE("int", strName, strYear)
                    MsgBox(msg1, vbExclamation, strErrorMsgTitle)
                Case "DisCounted"
                    msg2 = strClsErrorMsgE("bond", strName, strYear)
                    MsgBox(msg2, vbExclamation, strErrorMsgTitle)


            End Select
            Return False
        End If

    End Function

    ''' <summary>
    ''' The quarter form of CalPayDivSchedule: it counts rows with the given QuarterId. For the
    ''' message it takes the third space-separated word of strYear as the year text.
    ''' </summary>
    Public Function CalQtrPayDividendSchedule(ByVal strType As String, ByVal intQtrID As Integer, ByVal intID As Integer, ByVal strName As String, ByVal strYear As String) As Boolean
        Dim intCount As Int32
        Dim strSQL As String = ""

        Select Case strType
            Case "prefShare" 'Dividend Schedule side
                strSQL = "SELECT Count(ID) FROM DivPaymentPSMonthly WHERE QuarterId = " & intQtrID & " AND PrefShareId = " & intID
            Case "loanStock" 'Interest Schedule  
                strSQL = "SELECT Count(ID) FROM DivPaymentLSMonthly WHERE QuarterId = " & intQtrID & " AND LSId = " & intID
            Case "DisCounted" 'Bond Schedule 
                strSQL = "SELECT Count(ID) FROM DivPaymentDisLSMonthly WHERE QuarterId = " & intQtrID & " AND LSId = " & intID
        End Select

        intCount = SelectInt32FromDB(strSQL)

        If intCount > 0 Then
            Return True
        Else
            Dim msg As String
            Dim msg1 As String
            Dim msg2 As String
            Select Case strType
                Case "prefShare" 'Dividend Schedule side
                    ' Trims strYear, splits it on single spaces and takes index 2. Example:
                    ' "Quarter 1 2010" gives "2010". Fewer than three words throws
                    ' IndexOutOfRangeException. A doubled inner space makes an empty word, so
                    ' "Quarter  1 2010" gives "1".
                    Dim strSplitMsg() As String = Split(Trim(strYear), " ")
                    msg = strClsErrorMsgE("div", strName, strSplitMsg(2))
                    MsgBox(msg, vbExclamation, strErrorMsgTitle)
                Case "loanStock" 'Interest Schedule
                    Dim strSplitMsg() As String = Split(Trim(strYear), " ")
                    msg1 = strClsErrorMsgE("int", strName, strSplitMsg(2))
                    MsgBox(msg1, vbExclamation, strErrorMsgTitle)
                Case "DisCounted" 'Bond Schedule
                    Dim strSplitMsg() As String = Split(Trim(strYear), " ")
                    msg2 = strClsErrorMsgE("bond", strName, strSplitMsg(2))
                    MsgBox(msg2, vbExclamation, strErrorMsgTitle)
            End Select
            Return False
        End If

    End Function

    ''' <summary>
    ''' The month form of CalPayDivSchedule: it counts rows with the given MonthId and uses the
    ''' second word of strYear in the message.
    ''' </summary>
    Public Function calMonPayDivSchedule(ByVal strType As String, ByVal intMonID As Integer, ByVal intID As Integer, ByVal strName As String, ByVal strYear As String) As Boolean
        Dim intCount As Int32
        Dim strSQL As String = ""

        Select Case strType
            Case "prefShare" 'Dividend Schedule
                strSQL = "SELECT Count(ID) FROM DivPaymentPSMonthly WHERE MonthId = " & intMonID & " AND PrefShareId = " & intID
            Case "loanStock" 'Interest Schedule
                strSQL = "SELECT Count(ID) FROM DivPaymentLSMonthly WHERE MonthId = " & intMonID & " AND LSId = " & intID
            Case "DisCounted" 'Bond Schedule
                strSQL = "SELECT Count(ID) FROM DivPaymentDisLSMonthly WHERE MonthId = " & intMonID & " AND LSId = " & intID
        End Select

        intCount = SelectInt32FromDB(strSQL)
        If intCount > 0 Then
            Return True
        Else
            Dim msg As String
            Dim msg1 As String
            Dim msg2 As String
            Select Case strType
                Case "prefShare"
                    ' Takes index 1 of the split, so "March 2010" gives "2010". A single word
                    ' throws IndexOutOfRangeException.
                    Dim strSplitMsg() As String = Split(Trim(strYear), " ")
                    msg = strClsErrorMsgE("div", strName, strSplitMsg(1))
                    MsgBox(msg, vbExclamation, strErrorMsgTitle)
                Case "loanStock"
                    Dim strSplitMsg() As String = Split(Trim(strYear), " ")
                    msg1 = strClsErrorMsgE("int", strName, strSplitMsg(1))
                    MsgBox(msg1, vbExclamation, strErrorMsgTitle)
                Case "DisCounted"
                    Dim strSplitMsg() As String = Split(Trim(strYear), " ")
                    msg2 = strClsErrorMsgE("bond", strName, strSplitMsg(1))
                    MsgBox(msg2, vbExclamation, strErrorMsgTitle)
            End Select
            Return False
        End If

    End Function

   
    ''' <summary>
    ''' Returns the unpaid months of one instrument's schedule in a year: rows of the chosen table
    ''' with DividentAmt exactly 0, from intIssueMonthID onward. Each row carries FiscalYear, the
    ''' quarter and month descriptions and the month StartDate. The &gt;= test treats higher month
    ''' IDs as later months. Example: issue month 14 with zero-amount rows at months 12, 14 and 15
    ''' returns months 14 and 15.
    ''' </summary>
    Public Function GetPayDivScheduleZeroAmt(ByVal strType As String, ByVal intID As Integer, ByVal intYearID As Integer, ByVal intIssueMonthID As Integer) As DataTable
        Dim dtbl As DataTable
        Dim strSQL As String = ""

        ' The joins require a row's YearId, QuarterId and MonthId to form one chain in the period
        ' tables (the month inside the quarter inside the year), so a row whose IDs disagree is
        ' left out.
        Select Case strType
            Case "prefShare"
                ' The prefShare case lists StartDate before MonthDesc, and the other two list it
                ' after. Code that reads these tables by column position rather than by name sees
                ' different columns.
                strSQL = "SELECT DivPaymentPSMonthly.ID, DivPaymentPSMonthly.PrefShareId, DivPaymentPSMonthly.YearId, PeriodYear.FiscalYear, DivPaymentPSMonthly.QuarterId, PeriodQuarter.Description AS Quarter, DivPaymentPSMonthly.MonthId, PeriodMonth.StartDate, PeriodMonth.Description AS MonthDesc, DivPaymentPSMonthly.DividentAmt FROM ((DivPaymentPSMonthly INNER JOIN PeriodYear ON DivPaymentPSMonthly.YearId = PeriodYear.ID) INNER JOIN PeriodQuarter ON (DivPaymentPSMonthly.QuarterId = PeriodQuarter.Id) AND (PeriodYear.ID = PeriodQuarter.YearID)) INNER JOIN PeriodMonth ON (DivPaymentPSMonthly.MonthId = PeriodMonth.Id) AND (PeriodQuarter.Id = PeriodMonth.QuarterId) AND (PeriodYear.ID = PeriodMonth.YearID) WHERE DivPaymentPSMonthly.PrefShareId = " & intID & " AND DivPaymentPSMonthly.YearId = " & intYearID & " AND DivPaymentPSMonthly.MonthId >= " & intIssueMonthID & " AND DivPaymentPSMonthly.DividentAmt = 0"
            Case "loanStock"
                strSQL = "SELECT DivPaymentLSMonthly.ID, DivPaymentLSMonthly.LSId, DivPaymentLSMonthly.YearId, PeriodYear.FiscalYear, DivPaymentLSMonthly.QuarterId, PeriodQuarter.Description AS Quarter, DivPaymentLSMonthly.MonthId, PeriodMonth.Description AS MonthDesc, PeriodMonth.StartDate, DivPaymentLSMonthly.DividentAmt FROM DivPaymentLSMonthly INNER JOIN ((PeriodYear INNER JOIN PeriodQuarter ON PeriodYear.ID = PeriodQuarter.YearID) INNER JOIN PeriodMonth ON (PeriodYear.ID = PeriodMonth.YearID) AND (PeriodQuarter.Id = PeriodMonth.QuarterId)) ON (DivPaymentLSMonthly.MonthId = PeriodMonth.Id) AND (DivPaymentLSMonthly.QuarterId = PeriodQuarter.Id) AND (DivPaymentLSMonthly.YearId = PeriodYear.ID) WHERE DivPaymentLSMonthly.LSId = " & intID & " AND DivPaymentLSMonthly.YearId = " & intYearID & " AND DivPaymentLSMonthly.MonthId >= " & intIssueMonthID & " AND DivPaymentLSMonthly.DividentAmt = 0"
            Case "DisCounted"
                strSQL = "SELECT DivPaymentDisLSMonthly.ID, DivPaymentDisLSMonthly.LSId, DivPaymentDisLSMonthly.YearId, PeriodYear.FiscalYear, DivPaymentDisLSMonthly.QuarterId, PeriodQuarter.Description AS Quarter, DivPaymentDisLSMonthly.MonthId, PeriodMonth.Description AS MonthDesc, PeriodMonth.StartDate, DivPaymentDisLSMonthly.DividentAmt FROM DivPaymentDisLSMonthly INNER JOIN ((PeriodYear INNER JOIN PeriodQuarter ON PeriodYear.ID = PeriodQuarter.YearID) INNER JOIN PeriodMonth ON (PeriodYear.ID = PeriodMonth.YearID) AND (PeriodQuarter.Id = PeriodMonth.QuarterId)) ON (DivPaymentDisLSMonthly.QuarterId = PeriodQuarter.Id) AND (DivPaymentDisLSMonthly.MonthId = PeriodMonth.Id) AND (DivPaymentDisLSMonthly.YearId = PeriodYear.ID) WHERE DivPaymentDisLSMonthly.LSId = " & intID & " AND DivPaymentDisLSMonthly.YearId = " & intYearID & " AND DivPaymentDisLSMonthly.MonthId >= " & intIssueMonthID & " AND DivPaymentDisLSMonthly.DividentAmt = 0"
        End Select

        dtbl = dtblMain(strSQL)

        Return dtbl

    End Function

    ''' <summary>
    ''' Works like GetPayDivScheduleZeroAmt but is limited to one QuarterId instead of a year. The
    ''' issue-month floor still applies, so a quarter lying entirely before the issue month returns
    ''' no rows.
    ''' </summary>
    Public Function GetQtrPayDivScheduleZeroAmt(ByVal strType As String, ByVal intID As Integer, ByVal intQtrID As Integer, ByVal intIssueMonthID As Integer) As DataTable
        Dim dtbl As DataTable
        Dim strSQL As String = ""

        Select Case strType
            Case "prefShare"
                strSQL = "SELECT DivPaymentPSMonthly.ID, DivPaymentPSMonthly.PrefShareId, DivPaymentPSMonthly.YearId, PeriodYear.FiscalYear, DivPaymentPSMonthly.QuarterId, PeriodQuarter.Description AS Quarter, DivPaymentPSMonthly.MonthId, PeriodMonth.Description AS MonthDesc, PeriodMonth.StartDate, DivPaymentPSMonthly.DividentAmt FROM DivPaymentPSMonthly INNER JOIN ((PeriodYear INNER JOIN PeriodQuarter ON PeriodYear.ID = PeriodQuarter.YearID) INNER JOIN PeriodMonth ON (PeriodQuarter.Id = PeriodMonth.QuarterId) AND (PeriodYear.ID = PeriodMonth.YearID)) ON (DivPaymentPSMonthly.QuarterId = PeriodQuarter.Id) AND (DivPaymentPSMonthly.MonthId = PeriodMonth.Id) AND (DivPaymentPSMonthly.YearId = PeriodYear.ID) WHERE DivPaymentPSMonthly.PrefShareId = " & intID & " AND DivPaymentPSMonthly.QuarterId = " & intQtrID & " AND DivPaymentPSMonthly.MonthId >= " & intIssueMonthID & " AND DivPaymentPSMonthly.DividentAmt = 0"
            Case "loanStock"
                strSQL = "SELECT DivPaymentLSMonthly.ID, DivPaymentLSMonthly.LSId, DivPaymentLSMonthly.YearId, PeriodYear.FiscalYear, DivPaymentLSMonthly.QuarterId, PeriodQuarter.Description AS Quarter, DivPaymentLSMonthly.MonthId, PeriodMonth.Description AS MonthDesc, PeriodMonth.StartDate, DivPaymentLSMonthly.DividentAmt FROM DivPaymentLSMonthly INNER JOIN ((PeriodYear INNER JOIN PeriodQuarter ON PeriodYear.ID = PeriodQuarter.YearID) INNER JOIN PeriodMonth ON (PeriodYear.ID = PeriodMonth.YearID) AND (PeriodQuarter.Id = PeriodMonth.QuarterId)) ON (DivPaymentLSMonthly.QuarterId = PeriodQuarter.Id) AND (DivPaymentLSMonthly.MonthId = PeriodMonth.Id) AND (DivPaymentLSMonthly.YearId = PeriodYear.ID) WHERE DivPaymentLSMonthly.LSId = " & intID & " AND DivPaymentLSMonthly.QuarterId = " & intQtrID & " AND DivPaymentLSMonthly.MonthId >= " & intIssueMonthID & " AND DivPaymentLSMonthly.DividentAmt = 0"
            Case "DisCounted"
                strSQL = "SELECT DivPaymentDisLSMonthly.ID, DivPaymentDisLSMonthly.LSId, DivPaymentDisLSMonthly.YearId, PeriodYear.FiscalYear, DivPaymentDisLSMonthly.QuarterId, PeriodQuarter.Description AS Quarter, DivPaymentDisLSMonthly.MonthId, PeriodMonth.Description AS MonthDesc, PeriodMonth.StartDate, DivPaymentDisLSMonthly.DividentAmt FROM DivPaymentDisLSMonthly INNER JOIN ((PeriodYear INNER JOIN PeriodQuarter ON PeriodYear.ID = PeriodQuarter.YearID) INNER JOIN PeriodMonth ON (PeriodQuarter.Id = PeriodMonth.QuarterId) AND (PeriodYear.ID = PeriodMonth.YearID)) ON (DivPaymentDisLSMonthly.QuarterId = PeriodQuarter.Id) AND (DivPaymentDisLSMonthly.MonthId = PeriodMonth.Id) AND (DivPaymentDisLSMonthly.YearId = PeriodYear.ID) WHERE DivPaymentDisLSMonthly.LSId = " & intID & " AND DivPaymentDisLSMonthly.QuarterId = " & intQtrID & " AND DivPaymentDisLSMonthly.MonthId >= " & intIssueMonthID & " AND DivPaymentDisLSMonthly.DividentAmt = 0"
        End Select

        dtbl = dtblMain(strSQL)

        Return dtbl

    End Function

    ''' <summary>
    ''' The single-month form. MonthId must equal intMonthID and also be at least intIssueMonthID,
    ''' so asking for a month before the issue month returns an empty table.
    ''' </summary>
    Public Function GetMonthPayDivScheduleZeroAmt(ByVal strType As String, ByVal intID As Integer, ByVal intMonthID As Integer, ByVal intIssueMonthID As Integer) As DataTable
        Dim dtbl As DataTable
        Dim strSQL As String = ""

        Select Case strType
            Case "prefShare"
                strSQL = "SELECT DivPaymentPSMonthly.ID, DivPaymentPSMonthly.PrefShareId, DivPaymentPSMonthly.YearId, PeriodYear.FiscalYear, DivPaymentPSMonthly.QuarterId, PeriodQuarter.Description AS Quarter, DivPaymentPSMonthly.MonthId, PeriodMonth.Description AS MonthDesc, PeriodMonth.StartDate, DivPaymentPSMonthly.DividentAmt FROM DivPaymentPSMonthly INNER JOIN ((PeriodYear INNER JOIN PeriodQuarter ON PeriodYear.ID = PeriodQuarter.YearID) INNER JOIN PeriodMonth ON (PeriodQuarter.Id = PeriodMonth.QuarterId) AND (PeriodYear.ID = PeriodMonth.YearID)) ON (DivPaymentPSMonthly.QuarterId = PeriodQuarter.Id) AND (DivPaymentPSMonthly.MonthId = PeriodMonth.Id) AND (DivPaymentPSMonthly.YearId = PeriodYear.ID) WHERE DivPaymentPSMonthly.PrefShareId = " & intID & " AND DivPaymentPSMonthly.MonthId = " & intMonthID & " AND DivPaymentPSMonthly.MonthId >= " & intIssueMonthID & " AND DivPaymentPSMonthly.DividentAmt = 0"
            Case "loanStock"
                strSQL = "SELECT DivPaymentLSMonthly.ID, DivPaymentLSMonthly.LSId, DivPaymentLSMonthly.YearId, PeriodYear.FiscalYear, DivPaymentLSMonthly.QuarterId, PeriodQuarter.Description AS Quarter, DivPaymentLSMonthly.MonthId, PeriodMonth.Description AS MonthDesc, PeriodMonth.StartDate, DivPaymentLSMonthly.DividentAmt FROM DivPaymentLSMonthly INNER JOIN ((PeriodYear INNER JOIN PeriodQuarter ON PeriodYear.ID = PeriodQuarter.YearID) INNER JOIN PeriodMonth ON (PeriodQuarter.Id = PeriodMonth.QuarterId) AND (PeriodYear.ID = PeriodMonth.YearID)) ON (DivPaymentLSMonthly.QuarterId = PeriodQuarter.Id) AND (DivPaymentLSMonthly.MonthId = PeriodMonth.Id) AND (DivPaymentLSMonthly.YearId = PeriodYear.ID) WHERE DivPaymentLSMonthly.LSId = " & intID & " AND DivPaymentLSMonthly.MonthId = " & intMonthID & " AND DivPaymentLSMonthly.MonthId >= " & intIssueMonthID & " AND DivPaymentLSMonthly.DividentAmt = 0"
            Case "DisCounted"
                strSQL = "SELECT DivPaymentDisLSMonthly.ID, DivPaymentDisLSMonthly.LSId, DivPaymentDisLSMonthly.YearId, PeriodYear.FiscalYear, DivPaymentDisLSMonthly.QuarterId, PeriodQuarter.Description AS Quarter, DivPaymentDisLSMonthly.MonthId, PeriodMonth.Description AS MonthDesc, PeriodMonth.StartDate, DivPaymentDisLSMonthly.DividentAmt FROM DivPaymentDisLSMonthly INNER JOIN ((PeriodYear INNER JOIN PeriodQuarter ON PeriodYear.ID = PeriodQuarter.YearID) INNER JOIN PeriodMonth ON (PeriodYear.ID = PeriodMonth.YearID) AND (PeriodQuarter.Id = PeriodMonth.QuarterId)) ON (DivPaymentDisLSMonthly.QuarterId = PeriodQuarter.Id) AND (DivPaymentDisLSMonthly.MonthId = PeriodMonth.Id) AND (DivPaymentDisLSMonthly.YearId = PeriodYear.ID) WHERE DivPaymentDisLSMonthly.LSId = " & intID & " AND DivPaymentDisLSMonthly.MonthId = " & intMonthID & " AND DivPaymentDisLSMonthly.MonthId >= " & intIssueMonthID & " AND DivPaymentDisLSMonthly.DividentAmt = 0"
        End Select

        dtbl = dtblMain(strSQL)

        Return dtbl

    End Function

    ''' <summary>
    ''' Year to date by quarter: zero-amount rows of the year whose QuarterId is at or below
    ''' intQtrID and whose MonthId is at or above the issue month. It assumes quarter IDs rise with
    ''' time within a year.
    ''' </summary>
    Public Function GetYTDQtrPayDivScheduleZeroAmt(ByVal strType As String, ByVal intID As Integer, ByVal intYearID As Integer, ByVal intQtrID As Integer, ByVal intIssueMonthID As Integer) As DataTable
        Dim dtbl As DataTable
        Dim strSQL As String = ""

        Select Case strType
            Case "prefShare" 'Dividend
                strSQL = "SELECT DivPaymentPSMonthly.ID, DivPaymentPSMonthly.PrefShareId, DivPaymentPSMonthly.YearId, PeriodYear.FiscalYear, DivPaymentPSMonthly.QuarterId, PeriodQuarter.Description AS Quarter, DivPaymentPSMonthly.MonthId, PeriodMonth.Description AS MonthDesc, PeriodMonth.StartDate, DivPaymentPSMonthly.DividentAmt FROM DivPaymentPSMonthly INNER JOIN ((PeriodYear INNER JOIN PeriodQuarter ON PeriodYear.ID = PeriodQuarter.YearID) INNER JOIN PeriodMonth ON (PeriodQuarter.Id = PeriodMonth.QuarterId) AND (PeriodYear.ID = PeriodMonth.YearID)) ON (DivPaymentPSMonthly.MonthId = PeriodMonth.Id) AND (DivPaymentPSMonthly.YearId = PeriodYear.ID) AND (DivPaymentPSMonthly.QuarterId = PeriodQuarter.Id) WHERE DivPaymentPSMonthly.PrefShareId = " & intID & " AND DivPaymentPSMonthly.YearId = " & intYearID & " AND DivPaymentPSMonthly.QuarterId <= " & intQtrID & " AND DivPaymentPSMonthly.MonthId >= " & intIssueMonthID & " AND DivPaymentPSMonthly.DividentAmt = 0"
            Case "loanStock" 'Interest 
                strSQL = "SELECT DivPaymentLSMonthly.ID, DivPaymentLSMonthly.LSId, DivPaymentLSMonthly.YearId, PeriodYear.FiscalYear, DivPaymentLSMonthly.QuarterId, PeriodQuarter.Description AS Quarter, DivPaymentLSMonthly.MonthId, PeriodMonth.Description AS MonthDesc, PeriodMonth.StartDate, DivPaymentLSMonthly.DividentAmt FROM DivPaymentLSMonthly INNER JOIN ((PeriodYear INNER JOIN PeriodQuarter ON PeriodYear.ID = PeriodQuarter.YearID) INNER JOIN PeriodMonth ON (PeriodYear.ID = PeriodMonth.YearID) AND (PeriodQuarter.Id = PeriodMonth.QuarterId)) ON (DivPaymentLSMonthly.MonthId = PeriodMonth.Id) AND (DivPaymentLSMonthly.QuarterId = PeriodQuarter.Id) AND (DivPaymentLSMonthly.YearId = PeriodYear.ID) WHERE DivPaymentLSMonthly.LSId = " & intID & " AND DivPaymentLSMonthly.YearId = " & intYearID & " AND DivPaymentLSMonthly.QuarterId <= " & intQtrID & " AND DivPaymentLSMonthly.MonthId >= " & intIssueMonthID & " AND DivPaymentLSMonthly.DividentAmt = 0"
            Case "DisCounted" 'Bond
                strSQL = "SELECT DivPaymentDisLSMonthly.ID, DivPaymentDisLSMonthly.LSId, DivPaymentDisLSMonthly.YearId, PeriodYear.FiscalYear, DivPaymentDisLSMonthly.QuarterId, PeriodQuarter.Description AS Quarter, DivPaymentDisLSMonthly.MonthId, PeriodMonth.Description AS MonthDesc, PeriodMonth.StartDate, DivPaymentDisLSMonthly.DividentAmt FROM DivPaymentDisLSMonthly INNER JOIN ((PeriodYear INNER JOIN PeriodQuarter ON PeriodYear.ID = PeriodQuarter.YearID) INNER JOIN PeriodMonth ON (PeriodQuarter.Id = PeriodMonth.QuarterId) AND (PeriodYear.ID = PeriodMonth.YearID)) ON (DivPaymentDisLSMonthly.MonthId = PeriodMonth.Id) AND (DivPaymentDisLSMonthly.QuarterId = PeriodQuarter.Id) AND (DivPaymentDisLSMonthly.YearId = PeriodYear.ID) WHERE DivPaymentDisLSMonthly.LSId = " & intID & " AND DivPaymentDisLSMonthly.YearId = " & intYearID & " AND DivPaymentDisLSMonthly.QuarterId <= " & intQtrID & " AND DivPaymentDisLSMonthly.MonthId >= " & intIssueMonthID & " AND DivPaymentDisLSMonthly.DividentAmt = 0"
        End Select

        dtbl = dtblMain(strSQL)

        Return dtbl

    End Function

    ''' <summary>
    ''' Year to date by month: MonthId must lie between intIssueMonthID and intMonthID inclusive,
    ''' within the year. Example: issue month 14 and month 16 give the zero-amount rows of months
    ''' 14, 15 and 16, and an issue month after intMonthID gives none.
    ''' </summary>
    Public Function GetYTDMonPayDivScheduleZeroAmt(ByVal strType As String, ByVal intID As Integer, ByVal intYearID As Integer, ByVal intMonthID As Integer, ByVal intIssueMonthID As Integer) As DataTable
        Dim dtbl As DataTable
        Dim strSQL As String = ""

        Select Case strType
            Case "prefShare"
                strSQL = "SELECT DivPaymentPSMonthly.ID, DivPaymentPSMonthly.PrefShareId, DivPaymentPSMonthly.YearId, PeriodYear.FiscalYear, DivPaymentPSMonthly.QuarterId, PeriodQuarter.Description AS Quarter, DivPaymentPSMonthly.MonthId, PeriodMonth.Description AS MonthDesc, PeriodMonth.StartDate, DivPaymentPSMonthly.DividentAmt FROM DivPaymentPSMonthly INNER JOIN ((PeriodYear INNER JOIN PeriodQuarter ON PeriodYear.ID = PeriodQuarter.YearID) INNER JOIN PeriodMonth ON (PeriodQuarter.Id = PeriodMonth.QuarterId) AND (PeriodYear.ID = PeriodMonth.YearID)) ON (DivPaymentPSMonthly.QuarterId = PeriodQuarter.Id) AND (DivPaymentPSMonthly.MonthId = PeriodMonth.Id) AND (DivPaymentPSMonthly.YearId = PeriodYear.ID) WHERE DivPaymentPSMonthly.PrefShareId = " & intID & " AND DivPaymentPSMonthly.YearId = " & intYearID & " AND DivPaymentPSMonthly.MonthId <= " & intMonthID & " AND DivPaymentPSMonthly.MonthId >= " & intIssueMonthID & " AND DivPaymentPSMonthly.DividentAmt = 0"
            Case "loanStock"
                strSQL = "SELECT DivPaymentLSMonthly.ID, DivPaymentLSMonthly.LSId, DivPaymentLSMonthly.YearId, PeriodYear.FiscalYear, DivPaymentLSMonthly.QuarterId, PeriodQuarter.Description AS Quarter, DivPaymentLSMonthly.MonthId, PeriodMonth.Description AS MonthDesc, PeriodMonth.StartDate, DivPaymentLSMonthly.DividentAmt FROM DivPaymentLSMonthly INNER JOIN ((PeriodYear INNER JOIN PeriodQuarter ON PeriodYear.ID = PeriodQuarter.YearID) INNER JOIN PeriodMonth ON (PeriodYear.ID = PeriodMonth.YearID) AND (PeriodQuarter.Id = PeriodMonth.QuarterId)) ON (DivPaymentLSMonthly.MonthId = PeriodMonth.Id) AND (DivPaymentLSMonthly.QuarterId = PeriodQuarter.Id) AND (DivPaymentLSMonthly.YearId = PeriodYear.ID) WHERE DivPaymentLSMonthly.LSId = " & intID & " AND DivPaymentLSMonthly.YearId = " & intYearID & " AND DivPaymentLSMonthly.MonthId <= " & intMonthID & " AND DivPaymentLSMonthly.MonthId >= " & intIssueMonthID & " AND DivPaymentLSMonthly.DividentAmt = 0"
            Case "DisCounted"
                strSQL = "SELECT DivPaymentDisLSMonthly.ID, DivPaymentDisLSMonthly.LSId, DivPaymentDisLSMonthly.YearId, PeriodYear.FiscalYear, DivPaymentDisLSMonthly.QuarterId, PeriodQuarter.Description AS Quarter, DivPaymentDisLSMonthly.MonthId, PeriodMonth.Description AS MonthDesc, PeriodMonth.StartDate, DivPaymentDisLSMonthly.DividentAmt FROM DivPaymentDisLSMonthly INNER JOIN ((PeriodYear INNER JOIN PeriodQuarter ON PeriodYear.ID = PeriodQuarter.YearID) INNER JOIN PeriodMonth ON (PeriodQuarter.Id = PeriodMonth.QuarterId) AND (PeriodYear.ID = PeriodMonth.YearID)) ON (DivPaymentDisLSMonthly.QuarterId = PeriodQuarter.Id) AND (DivPaymentDisLSMonthly.MonthId = PeriodMonth.Id) AND (DivPaymentDisLSMonthly.YearId = PeriodYear.ID) WHERE DivPaymentDisLSMonthly.LSId = " & intID & " AND DivPaymentDisLSMonthly.YearId = " & intYearID & " AND DivPaymentDisLSMonthly.MonthId <= " & intMonthID & " AND DivPaymentDisLSMonthly.MonthId >= " & intIssueMonthID & " AND DivPaymentDisLSMonthly.DividentAmt = 0"
        End Select

        dtbl = dtblMain(strSQL)

        Return dtbl

    End Function

    ''' <summary>
    ''' Counts every schedule row of one instrument in all periods. The prefShare, loanStock and
    ''' DisCounted keys choose the table, and intID is the PrefShareId or LSId.
    ''' </summary>
    Public Function countDiv(ByVal strtype As String, ByVal intID As Integer) As Integer

        Dim strSQL As String = ""

        Select Case strtype
            Case "prefShare"

                strSQL = "SELECT COUNT(ID) FROM DivPaymentPSMonthly WHERE PrefShareId = " & intID

            Case "loanStock"

                strSQL = "SELECT COUNT(ID) FROM DivPaymentLSMonthly WHERE LSId = " & intID

            Case "DisCounted"

                strSQL = "SELECT COUNT(ID) FROM DivPaymentDisLSMonthly WHERE LSId = " & intID

        End Select

        countDiv = SelectInt32FromDB(strSQL)

    End Function

    ''' <summary>
    ''' Returns the outstanding quantity of a preference share or loan stock as of strDate. intID is
    ''' a SubCategoryID, which inner selects turn into the instrument ID. Preference shares start
    ''' from NoOfShares and loan stocks from FaceValue. Both subtract the converted amount from the
    ''' Trans table and the redeemed amount from the Redemption table, counting rows dated on or
    ''' before strDate. Example: 1,000,000 shares with 200,000 converted and 50,000 redeemed give
    ''' 750,000.
    ''' </summary>
    Public Function getStartDateValue(ByVal strType As String, ByVal intID As Integer, ByVal strDate As String) As Int64
        Dim strSQL As String = ""

        Select Case strType
            Case "prefShare"
                ' Each IIf(Sum(...) > 0, ...) counts a missing sum as 0. Each SELECT ID ... WHERE
                ' SubCategoryID = subquery must find at most one instrument, because Jet rejects a
                ' subquery that returns several records in this position.
                strSQL = "SELECT (A.NoOfShares-(SELECT IIf(Sum(PrefTrans.NoOfPrefShares) > 0, Sum(PrefTrans.NoOfPrefShares), 0) FROM PrefTrans WHERE PrefTrans.PresShareID = (SELECT PrefShare.ID FROM PrefShare WHERE SubCategoryID = " & intID & ") AND PrefTrans.TransDate <= #" & strDate & "#) - (SELECT IIf(Sum(PrefRedemption.NoOfPrefShares) > 0, Sum(PrefRedemption.NoOfPrefShares), 0) FROM PrefRedemption WHERE PrefRedemption.PresShareID = (SELECT PrefShare.ID FROM PrefShare WHERE SubCategoryID = " & intID & ") AND PrefRedemption.TransDate <= #" & strDate & "#)) AS ShareBalance FROM PrefShare AS A WHERE A.SubCategoryID = " & intID
            Case "loanStock"
                strSQL = "SELECT (A.FaceValue - (SELECT IIf(SUM(LoanStockTrans.NoOfLSShares) > 0, SUM(LoanStockTrans.NoOfLSShares), 0) FROM LoanStockTrans WHERE LoanStockTrans.LoanStockID = (SELECT ID FROM LoanStock WHERE SubCategoryID = " & intID & ") AND TransDate <= #" & strDate & "#) - (SELECT IIf(SUM(LoanStockRedemption.NoOfLoanStock) > 0, SUM(LoanStockRedemption.NoOfLoanStock), 0) FROM LoanStockRedemption WHERE LoanStockRedemption.LoanStockID = (SELECT ID FROM LoanStock WHERE SubCategoryID = " & intID & ") AND TransDate <= #" & strDate & "#)) As ShareBalance FROM LoanStock AS A WHERE A.SubCategoryID = " & intID
            Case "DisCounted"
                ' DisCounted builds the same query as loanStock, reading LoanStock and its
                ' conversion and redemption tables.
                strSQL = "SELECT (A.FaceValue - (SELECT IIf(SUM(LoanStockTrans.NoOfLSShares) > 0, SUM(LoanStockTrans.NoOfLSShares), 0) FROM LoanStockTrans WHERE LoanStockTrans.LoanStockID = (SELECT ID FROM LoanStock WHERE SubCategoryID = " & intID & ") AND TransDate <= #" & strDate & "#) - (SELECT IIf(SUM(LoanStockRedemption.NoOfLoanStock) > 0, SUM(LoanStockRedemption.NoOfLoanStock), 0) FROM LoanStockRedemption WHERE LoanStockRedemption.LoanStockID = (SELECT ID FROM LoanStock WHERE SubCategoryID = " & intID & ") AND TransDate <= #" & strDate & "#)) As ShareBalance FROM LoanStock As A WHERE SubCategoryID = " & intID
        End Select

        getStartDateValue = SelectInt64FromDB(strSQL)

    End Function

    ''' <summary>
    ''' Counts the schedule rows of one instrument in a year. intID is a SubCategoryID, resolved to
    ''' the PrefShare or LoanStock ID by a subquery. The Int16 return type caps the count at 32767,
    ''' and a larger count throws OverflowException.
    ''' </summary>
    Public Function getPayDivSummary(ByVal strType As String, ByVal intID As Integer, ByVal intYearID As Integer) As Int16
        Dim strSQL As String = ""

        Select Case strType
            Case "prefShare"
                strSQL = "SELECT Count(DivPaymentPSMonthly.ID) FROM DivPaymentPSMonthly WHERE DivPaymentPSMonthly.PrefShareId = (SELECT ID FROM PrefShare WHERE SubCategoryID = " & intID & ") AND YearId = " & intYearID
            Case "loanStock"
                strSQL = "SELECT Count(DivPaymentLSMonthly.ID) FROM DivPaymentLSMonthly WHERE DivPaymentLSMonthly.LSId = (SELECT ID FROM LoanStock WHERE SubCategoryID = " & intID & ") AND YearId = " & intYearID
            Case "DisCounted"
                strSQL = "SELECT Count(DivPaymentDisLSMonthly.ID) FROM DivPaymentDisLSMonthly WHERE DivPaymentDisLSMonthly.LSId = (SELECT ID FROM LoanStock WHERE SubCategoryID = " & intID & ") AND YearId = " & intYearID
        End Select

        getPayDivSummary = SelectInt32FromDB(strSQL)

    End Function

    ''' <summary>
    ''' Returns, as "dd MMM yyyy", the month start date of the schedule row with the highest ID for
    ''' the instrument. The keys here are Dividend, Interest and Bond. The highest ID decides, not
    ''' the latest month, so a row inserted later for an earlier month sets the result. With no rows
    ''' it returns 01 Jan 1799 in the same format.
    ''' </summary>
    Public Function getLatestDivDate(ByVal strType As String, ByVal intID As Integer) As String
        Dim objCmd As OleDbCommand
        Dim objConn As OleDbConnection
        Dim strSQL As String
        Dim dateResult As String

        strSQL = ""

        Select Case strType
            Case "Dividend"
                strSQL = "SELECT PeriodMonth.StartDate FROM DivPaymentPSMonthly INNER JOIN PeriodMonth ON DivPaymentPSMonthly.MonthId = PeriodMonth.Id WHERE DivPaymentPSMonthly.ID =(SELECT Max(DivPaymentPSMonthly.ID) FROM DivPaymentPSMonthly WHERE DivPaymentPSMonthly.PrefShareId = " & intID & ")"
            Case "Interest"
                strSQL = "SELECT PeriodMonth.StartDate FROM DivPaymentLSMonthly INNER JOIN PeriodMonth ON DivPaymentLSMonthly.MonthId = PeriodMonth.Id WHERE DivPaymentLSMonthly.ID = (SELECT Max( DivPaymentLSMonthly.ID) FROM DivPaymentLSMonthly WHERE DivPaymentLSMonthly.LSId = " & intID & ")"
            Case "Bond"
                strSQL = "SELECT PeriodMonth.StartDate FROM DivPaymentDisLSMonthly INNER JOIN PeriodMonth ON DivPaymentDisLSMonthly.MonthId = PeriodMonth.Id WHERE DivPaymentDisLSMonthly.ID = (SELECT MAX(DivPaymentDisLSMonthly.ID) FROM DivPaymentDisLSMonthly WHERE DivPaymentDisLSMonthly.LSId = " & intID & ")"
        End Select

        objConn = New OleDbConnection(db_conn.ConnectDB())
        objCmd = New OleDbCommand(strSQL, objConn)
        objConn.Open()

        ' ExecuteScalar gives Nothing when the query returns no row. Otherwise the assignment
        ' turns the Date into a String under the current culture, and CDate below parses it back
        ' under the same culture. A Null StartDate arrives as DBNull, which cannot convert to
        ' String and throws.
        dateResult = objCmd.ExecuteScalar
        objConn.Close()

        If Not dateResult Is Nothing Then
            dateResult = Format(CDate(dateResult), "dd MMM yyyy")
        Else
            ' Day and month are both 01, so this fallback reads the same under either day/month
            ' order.
            dateResult = Format(CDate("01 01 1799"), "dd MMM yyyy")
        End If

        Return dateResult
    End Function

    ''' <summary>
    ''' Builds a comma-separated list from the ImpactOfRevise rows with ShareImpact = 1 for one key:
    ''' pref uses MainID 2, loanStock 3, option 4 and warrant 5. The option key lists unquoted
    ''' ShareID values; the others list single-quoted SubCategory names, which suits an IN ( )
    ''' filter. Example: names A and B give 'A','B', and ShareIDs 3 and 7 give 3,7. With no rows it
    ''' returns an empty string.
    ''' </summary>
    Public Function getDropDownFilterStr(ByVal objStr As String) As String
        Dim strSQL As String = ""
        Dim row As Integer
        Dim dtOri As Data.DataTable
        Dim filterStr As String = ""

        Select Case objStr
            Case "pref"
                strSQL = "SELECT Name FROM ImpactOfRevise INNER JOIN SubCategory ON ImpactOfRevise.SubID = SubCategory.ID WHERE ImpactOfRevise.ShareImpact = 1 AND ImpactOfRevise.MainID = 2"
            Case "loanStock"
                strSQL = "SELECT Name FROM ImpactOfRevise INNER JOIN SubCategory ON ImpactOfRevise.SubID = SubCategory.ID WHERE ImpactOfRevise.ShareImpact = 1 AND ImpactOfRevise.MainID = 3"
            Case "option"
                strSQL = "SELECT ShareID, Name, IssueDate FROM ImpactOfRevise INNER JOIN SubCategory ON ImpactOfRevise.SubID = SubCategory.ID WHERE ShareImpact = 1 AND ImpactOfRevise.MainID = 4"
            Case "warrant"
                strSQL = "SELECT Name FROM ImpactOfRevise INNER JOIN SubCategory ON ImpactOfRevise.SubID = SubCategory.ID WHERE ImpactOfRevise.ShareImpact = 1 AND ImpactOfRevise.MainID = 5"
        End Select

        dtOri = dtblMain(strSQL)

        With dtOri
            If .Rows.Count > 0 Then

                For row = 0 To .Rows.Count - 1
                    If objStr = "option" Then
                        filterStr = filterStr & .Rows(row).Item("ShareID") & ","
                    Else
                        filterStr = filterStr & "'" & .Rows(row).Item("Name") & "',"
                    End If
                Next

                ' Reuses row to hold the length and removes the trailing comma the loop leaves
                ' after the last item. This branch runs only when at least one item was added, so
                ' there is a comma to remove.
                row = filterStr.Length()
                filterStr = filterStr.Remove(row - 1)
            Else
                filterStr = ""
            End If

        End With

        Return filterStr

    End Function

    ''' <summary>
    ''' Returns how many PeriodYear rows exist.
    ''' </summary>
    Public Function getTotalAmountOffFinancialYear() As Integer
        Dim strSQL As String
        Dim countFinancialYear As Integer

        strSQL = "SELECT Count(PeriodYear.ID) FROM PeriodYear"
        countFinancialYear = SelectInt32FromDB(strSQL)

        Return countFinancialYear

    End Function

    ''' <summary>
    ''' Returns the StartDate of a PeriodYear, PeriodQuarter or PeriodMonth row, chosen by the keys
    ''' year, quarter and month, passed through formatDate. Only the first row is read, and an ID
    ''' with no row leaves the empty string.
    ''' </summary>
    Public Function getStartDate(ByVal strType As String, ByVal intID As Integer) As String
        Dim strSQL As String = ""
        Dim dtbl As DataTable
        Dim drow As DataRow
        Dim strDate As String = ""

        Select Case strType
            Case "year"
                strSQL = "SELECT StartDate FROM PeriodYear WHERE ID = " & intID
            Case "quarter"
                strSQL = "SELECT StartDate FROM PeriodQuarter WHERE Id = " & intID
            Case "month"
                strSQL = "SELECT StartDate FROM PeriodMonth WHERE Id = " & intID
        End Select

        dtbl = dtblMain(strSQL)

        With dtbl
            If .Rows.Count > 0 Then
                drow = .Rows(0)
                With drow
                    strDate = formatDate(.Item("StartDate"))
                End With
            End If
        End With

        Return strDate

    End Function

    ''' <summary>
    ''' Counts Options rows of any TypeOfShareID whose life overlaps the window: issued on or before
    ''' strEndDate and expiring on or after strStartDate. Example: an option issued before the
    ''' window and expiring inside it counts, while one expiring the day before the window starts
    ''' does not.
    ''' </summary>
    Public Function getCountOfOptionAndWarrant(ByVal strStartDate As String, ByVal strEndDate As String) As Integer
        Dim intCount As Integer = 0
        Dim strSQL As String

        strSQL = "SELECT Count(ID) FROM Options WHERE (IssueDate <= #" & strEndDate & "# AND ExpiryDate >= #" & strStartDate & "#)"
        intCount = SelectInt32FromDB(strSQL)

        Return intCount

    End Function

    ''' <summary>
    ''' Returns the Sunday-based week number of strDate within intYear. It builds one row per week
    ''' of the year and records the first date of intYear that falls in each week. It then takes the
    ''' last week that starts on or before strDate. Example: in a year starting on a Wednesday, week
    ''' 1 begins 1 January, week 2 on Sunday 5 January and week 3 on 12 January, so 8 January gives
    ''' 2.
    ''' </summary>
    Public Function getWeekNumber(ByVal strDate As String, ByVal intYear As Integer) As Int16
        Dim intDOY, intDOW, intWeekValue As Integer
        Dim dateCount As Date
        Dim intNoOfWeek As Int16
        Dim dRows() As DataRow
        Dim dtblWeek As DataTable

        ' DatePart on 31 December gives the number of weeks under a Sunday start (53 for a
        ' non-leap year starting on a Wednesday). The day-of-year call gives 365 or 366, which
        ' bounds the day loop.
        intWeekValue = DatePart(DateInterval.WeekOfYear, CDate(CStr(intYear) & "-12-31"), FirstDayOfWeek.Sunday)
        intDOY = DatePart(DateInterval.DayOfYear, CDate(CStr(intYear) & "-12-31"), FirstDayOfWeek.Sunday)
        ' intDOW is the next week number still waiting for its first date. It starts at 1 and
        ' rises each time that week is reached.
        intDOW = 1
        dtblWeek = Nothing

        dtblWeek = New DataTable
        With dtblWeek
            Dim dcWeekNo, dcWeekDate As DataColumn
            dcWeekNo = New DataColumn("weekNo", GetType(System.Int16))
            .Columns.Add(dcWeekNo)

            dcWeekDate = New DataColumn("weekDate", GetType(System.DateTime))
            .Columns.Add(dcWeekDate)

            ' All rows are added first so that week n sits at index n-1, which the day loop relies
            ' on when it writes weekDate.
            For x As Integer = 0 To intWeekValue - 1
                .Rows.Add()
                .Rows(x).Item("weekNo") = x + 1
            Next

        End With

        dateCount = CDate(CStr(intYear) & "-1-1")
        For y As Integer = 1 To intDOY
            ' Week numbers only rise as the days advance, so the first day found in week n is that
            ' week's first day: 1 January for week 1, then each Sunday.
            If DatePart(DateInterval.WeekOfYear, dateCount, FirstDayOfWeek.Sunday) = intDOW Then
                dtblWeek.Rows.Item(intDOW - 1).Item("weekDate") = CDate(dateCount.ToString())
                intDOW = intDOW + 1
            End If
            dateCount = DateAdd(DateInterval.Day, 1, dateCount)
        Next

        ' Keeps the weeks that start on or before strDate, and the last row returned gives the
        ' answer. strDate must parse as a date inside the DataTable expression's # marks. A
        ' strDate before 1 January of intYear matches nothing, and dRows(-1) then throws
        ' IndexOutOfRangeException. A date after the year ends gives the final week.
        dRows = dtblWeek.Select("weekDate <= #" & strDate & "#")
        intNoOfWeek = dRows.Length()

        getWeekNumber = CShort(dRows(intNoOfWeek - 1).Item("WeekNo"))

    End Function

    ''' <summary>
    ''' Returns the first day of each week of intYear that begins within strStartDate to strEndDate
    ''' inclusive, formatted "dd MMM yyyy", using the same week table as getWeekNumber. Example: in
    ''' a year starting on a Wednesday, 1 to 15 January gives 01 Jan, 05 Jan and 12 Jan. A week that
    ''' begins before strStartDate is left out even when it overlaps the range.
    ''' </summary>
    Public Function getWeekDate(ByVal strStartDate As String, ByVal strEndDate As String, ByVal intYear As Integer) As String()
        Dim intDOY, intDOW, intWeekValue As Integer
        Dim dateCount As Date
        Dim intNoOfWeek As Int16
        Dim strArr() As String = Nothing
        Dim dRows() As DataRow
        Dim dtblWeek As DataTable

        intWeekValue = DatePart(DateInterval.WeekOfYear, CDate(CStr(intYear) & "-12-31"), FirstDayOfWeek.Sunday)
        intDOY = DatePart(DateInterval.DayOfYear, CDate(CStr(intYear) & "-12-31"), FirstDayOfWeek.Sunday)
        intDOW = 1
        dtblWeek = Nothing

        dtblWeek = New DataTable
        With dtblWeek
            Dim dcWeekNo, dcWeekDate As DataColumn
            dcWeekNo = New DataColumn("weekNo", GetType(System.Int16))
            .Columns.Add(dcWeekNo)

            dcWeekDate = New DataColumn("weekDate", GetType(System.DateTime))
            .Columns.Add(dcWeekDate)

            For x As Integer = 0 To intWeekValue - 1
                .Rows.Add()
                .Rows(x).Item("weekNo") = x + 1
            Next

        End With

        dateCount = CDate(CStr(intYear) & "-1-1")
        For y As Integer = 1 To intDOY
            If DatePart(DateInterval.WeekOfYear, dateCount, FirstDayOfWeek.Sunday) = intDOW Then
                dtblWeek.Rows.Item(intDOW - 1).Item("weekDate") = CDate(dateCount.ToString())
                intDOW = intDOW + 1
            End If
            dateCount = DateAdd(DateInterval.Day, 1, dateCount)
        Next

        ' DataTable.Select reads the dates between # marks in its own expression syntax, so
        ' strStartDate and strEndDate must be in a form it parses.
        dRows = dtblWeek.Select("weekDate >= #" & strStartDate & "# AND weekDate <= #" & strEndDate & "#")
        intNoOfWeek = dRows.Length()

        ' With no matching weeks, intNoOfWeek is 0 and ReDim strArr(-1) makes a zero-length array.
        ' The loop is then skipped and an empty array, not Nothing, is returned.
        ReDim strArr(intNoOfWeek - 1)
        For a As Integer = 0 To intNoOfWeek - 1
            strArr(a) = Format(CDate(dRows(a).Item("WeekDate")), "dd MMM yyyy")
        Next

        Return strArr

    End Function

    ''' <summary>
    ''' Checks a password for a user ID. It reads the stored UserPassword, decrypts it with Decrypt
    ''' and strPasswordKey, and compares the result with strPassword exactly. An unknown ID, an
    ''' empty stored password and a wrong password all show the same strClsErrorMsgSPW message and
    ''' return False.
    ''' </summary>
    Public Function confirmUser(ByVal strPassword As String, ByVal strID As String) As Boolean
        ' The ID passes through checkStrSign before it is placed inside the quoted literal of the
        ' query.
        strID = checkStrSign(strID)
        Dim strSQL As String
        Dim objCmd As OleDbCommand
        Dim objConn As OleDbConnection
        Dim strDecrypt As String

        strSQL = "SELECT UserPassword FROM UserSetup WHERE UserID = '" & strID & "'"

        objConn = New OleDbConnection(db_conn.ConnectDB())
        objCmd = New OleDbCommand(strSQL, objConn)

        objConn.Open()

        ' ExecuteScalar returns Nothing when no UserSetup row matches, and in VB a Nothing string
        ' compares equal to "", so the test below treats an unknown user like an empty password. A
        ' Null UserPassword comes back as DBNull, which cannot convert to String and throws.
        strDecrypt = objCmd.ExecuteScalar
        objConn.Close()

        If strDecrypt = "" Then
            MsgBox(strClsErrorMsgSPW, vbExclamation, strErrorMsgTitle)
            Return False
        Else
            ' If the stored text is not valid Base64 or was encrypted under another key, Decrypt
            ' returns an exception message instead. That message is then compared with strPassword
            ' like any other decrypted text.
            strDecrypt = Decrypt(strDecrypt, strPasswordKey)
            If strPassword <> strDecrypt Then
                MsgBox(strClsErrorMsgSPW, vbExclamation, strErrorMsgTitle)
                Return False
            Else
                Return True
            End If
        End If

    End Function

    ''' <summary>
    ''' Lists the Options rows of TypeOfShareID intType with their SubCategory Name and amounts,
    ''' sorted by IssueDate. Rows expiring before strDataLockYear are dropped only when strType is
    ''' "Issuance" and blnDataLock is True. Any other strType returns the full list even while the
    ''' lock is on.
    ''' </summary>
    Public Function optionWarrantRefreshDG(ByVal strType As String, ByVal intType As Int16) As DataTable
        Dim strSQL As String
        Dim dtbl As DataTable

        If (strType = "Issuance") Then
            If blnDataLock Then
                strSQL = "SELECT Options.ID, SubCategoryID, Name, IssueDate, NoOfOption, AmtConverted, AmtRedemption, OptionBalance, ExpiryDate FROM SubCategory INNER JOIN Options ON SubCategory.ID = Options.SubCategoryID WHERE TypeOfShareID = " & intType & " AND ExpiryDate >= #" & strDataLockYear & "# ORDER BY IssueDate"
            Else
                strSQL = "SELECT Options.ID, SubCategoryID, Name, IssueDate, NoOfOption, AmtConverted, AmtRedemption, OptionBalance, ExpiryDate FROM SubCategory INNER JOIN Options ON SubCategory.ID = Options.SubCategoryID WHERE TypeOfShareID = " & intType & " ORDER BY IssueDate"
            End If
        Else
            strSQL = "SELECT Options.ID, SubCategoryID, Name, IssueDate, NoOfOption, AmtConverted, AmtRedemption, OptionBalance, ExpiryDate FROM SubCategory INNER JOIN Options ON SubCategory.ID = Options.SubCategoryID WHERE TypeOfShareID = " & intType & " ORDER BY IssueDate"
        End If
        dtbl = dtblMain(strSQL)

        Return dtbl
    End Function

    ''' <summary>
    ''' Both ID and TypeOfShareID must match, so an ID paired with a different type gives no row.
    ''' </summary>
    Public Function preferenceSelectDetail(ByVal intID As Integer, ByVal intTypeID As Int16) As DataTable
        Dim dtbl As DataTable
        Dim strSQL As String

        strSQL = "SELECT IssueDate, NoOfShares, IssuePrice, ExpiryDate, PrefShareBalance, AmtConverted, AmtRedemption FROM PrefShare WHERE TypeOfShareID = " & intTypeID & " AND ID = " & intID

        dtbl = dtblMain(strSQL)

        Return dtbl

    End Function

    ''' <summary>
    ''' Takes no type argument, unlike preferenceSelectDetail, so the ID alone selects the LoanStock
    ''' row.
    ''' </summary>
    Public Function loanStockSelectDetail(ByVal intID As Integer) As DataTable
        Dim dtbl As DataTable
        Dim strSQL As String

        strSQL = "SELECT IssueDate, FaceValue, ExpiryDate, LoanStockBalance, AmtConverted, AmtRedemption FROM LoanStock WHERE ID = " & intID
        dtbl = dtblMain(strSQL)

        Return dtbl
    End Function

    ''' <summary>
    ''' Reads Options by ID with no TypeOfShareID test, so rows of TypeOfShareID 15 and 16 are found
    ''' alike.
    ''' </summary>
    Public Function optionWarrantSelectDetail(ByVal intID As Integer) As DataTable
        Dim dtbl As DataTable
        Dim strSQL As String

        strSQL = "SELECT IssueDate, NoOfOption, ExpiryDate, OptionBalance, AmtConverted, AmtRedemption FROM Options WHERE ID = " & intID
        dtbl = dtblMain(strSQL)

        Return dtbl
    End Function

    ''' <summary>
    ''' Returns the latest TransDate for an option of the given TypeOfShareID. It reads OptionTrans
    ''' when strType is "Conversion" and OptionRedemption for any other value. With no rows, Max is
    ''' Null and the IIf substitutes 1 January 1799, the same fallback date getLatestDivDate uses,
    ''' so callers compare against that date instead of handling Null.
    ''' </summary>
    Public Function checkMaxTransactionDate(ByVal strType As String, ByVal intID As Integer, ByVal intTypeID As Int16) As String
        Dim strSQL As String
        Dim strMaxDate As String
        If (strType = "Conversion") Then
            strSQL = "SELECT IIf(Not IsNull(Max(TransDate)), Max(TransDate), #1/1/1799#) AS TransDate FROM OptionTrans WHERE TypeOfShareID = " & intTypeID & " AND OptionID = " & intID
        Else
            strSQL = "SELECT IIf(Not IsNull(Max(TransDate)), Max(TransDate), #1/1/1799#) AS TransDate FROM OptionRedemption WHERE TypeOfShareID = " & intTypeID & " AND OptionID = " & intID
        End If
        strMaxDate = SelectDateToStringFromDB(strSQL)
        Return strMaxDate
    End Function

    'The modes of a data entry screen: add (md_Insert) is 0, edit (md_Update) is 1.
    Public Enum FormMode
        ''' <summary>
        ''' Each value has two names, so Add equals md_Insert and Edit equals md_Update, and code
        ''' using either spelling agrees.
        ''' </summary>
        Add = 0
        Edit = 1
        md_Insert = 0
        md_Update = 1
    End Enum

    'The positions in the array that LoginAction returns.
    Public Enum FormAccess
        ''' <summary>
        ''' LoginAction fills index 0 from SaveAction, 1 from updateAction and 2 from DeleteAction.
        ''' Its array also has an index 3 with no member here, and that slot stays Nothing.
        ''' </summary>
        SaveAccess = 0
        UpdateAccess = 1
        DeleteAccess = 2
    End Enum

    'TypeOfShareID of the corporate actions in OrdShare.
    Public Enum CORPORATE_ACTION_TRANSACTION_CODE
        ''' <summary>
        ''' The SQL in this module writes the type numbers as literals, such as IN (2,4,5,8), rather
        ''' than using this member, so changing the value here does not change those queries.
        ''' </summary>
        BonusIssueID = 2
    End Enum

    'PnLRecordType of the reports: 0 selects by month (Adj), 1 by quarter (Edit).
    Public Enum enuRecType
        Adj = 0
        Edit = 1
    End Enum

    'reportType of clsExercisePerpareReport: 0 for options, 1 for warrants.
    Public Class FinancialYearVariance
        ''' <summary>
        ''' Nested in the class, so code writes it as FinancialYearVariance.ReporType. The class has
        ''' no other members.
        ''' </summary>
        Public Enum ReporType
            OptionType = 0
            WarrantType = 1
        End Enum
    End Class

End Module
End Namespace
