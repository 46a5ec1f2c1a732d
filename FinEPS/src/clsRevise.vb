' Builds Access-style SQL text for the share revision screens, runs it through dtblMain, and
' reshapes the results into DataTables and grid bindings. Statement builders pick a query by a
' share-kind key or a type number, and every query is bounded by a date passed in as text inside #
' delimiters. The table builders call those statement builders, add a fixed set of columns to a
' DataTable the caller supplies, and copy the query rows in. They then overlay saved conversion or
' price values from GetBSRDataTable or GetBSRCellDCDataTable, pairing rows by position and ID.
' Functions with DC in their names take the ID of one ordinary-share action and show values from
' before and after that action. The subcategory helpers collapse a filled ratio table into blank
' entry rows, the temp-table functions load saved ratios in the same layout, and CountRevised and
' SumForRevised count actions and conversions dated on or after a date.
Imports FinEPS.EPSLibrary

Module clsRevise

    ''' <summary>
    ''' Returns the SELECT for the main grid of one revision type without running it. The query
    ''' lists each ordinary-share action whose TypeOfShareID is intType and that has a
    ''' ShareRevisionOrd row, with its subcategory Name, its IssueDate and a ratio column called
    ''' Conversion, oldest first. The global blnDataLock decides whether actions dated before
    ''' strDataLockYear are hidden.
    ''' </summary>
    Public Function revisedMainDGVSelectStatement(ByVal intType As Int16) As String
        Dim strSQL As String = ""

        ' Both branches build the same columns and joins and differ only in the extra IssueDate >=
        ' strDataLockYear condition. A column added to one branch must also be added to the other,
        ' or the grid's shape would change with the lock setting.
        If blnDataLock = True Then
            strSQL = "SELECT OrdShare.ID AS OID, Name, IssueDate, "
            ' Conversion is built in SQL by joining the two ratio numbers with a colon, so it
            ' reaches the grid as text: OrdShareFrom 1 and OrdShareTo 2 give "1:2". For type 5,
            ' labelled 'Reverse Share Split' in CountRevised, the operands are swapped, so the
            ' same stored numbers show as "2:1".
            If intType <> 5 Then
                strSQL = strSQL & "(OrdShareFrom & ':' & OrdShareTo) AS Conversion "
            Else
                strSQL = strSQL & "(OrdShareTo & ':' & OrdShareFrom) AS Conversion "
            End If
            ' Type 8, labelled 'Right Issue' in CountRevised, also carries CumRightPrice and
            ' IssuePrice. The fragment starts with a comma because it follows the Conversion alias
            ' directly, and it must come before FROM.
            If intType = 8 Then
                strSQL = strSQL & ", CumRightPrice, IssuePrice  "
            End If
            ' The inner join to ShareRevisionOrd drops any action without a revision row, and two
            ' revision rows for one OrdShareID would list that action twice. intType is
            ' concatenated as a plain number. strDataLockYear sits between # delimiters, so it
            ' must be a date string the database engine can parse.
            strSQL = strSQL & "FROM (SubCategory INNER JOIN OrdShare ON SubCategory.ID = OrdShare.SubCategoryID) INNER JOIN ShareRevisionOrd ON OrdShare.ID = ShareRevisionOrd.OrdShareID WHERE TypeOfShareID = " & intType & " AND IssueDate >= #" & strDataLockYear & "# ORDER BY IssueDate"
        Else
            strSQL = "SELECT OrdShare.ID AS OID, Name, IssueDate, "
            If intType <> 5 Then
                strSQL = strSQL & "(OrdShareFrom & ':' & OrdShareTo) AS Conversion "
            Else
                strSQL = strSQL & "(OrdShareTo & ':' & OrdShareFrom) AS Conversion "
            End If
            If intType = 8 Then
                strSQL = strSQL & ", CumRightPrice, IssuePrice "
            End If
            strSQL = strSQL & "FROM (SubCategory INNER JOIN OrdShare ON SubCategory.ID = OrdShare.SubCategoryID) INNER JOIN ShareRevisionOrd ON OrdShare.ID = ShareRevisionOrd.OrdShareID WHERE TypeOfShareID = " & intType & " ORDER BY IssueDate"
        End If

        Return strSQL
    End Function

    ''' <summary>
    ''' Maps a share-kind key to the SELECT used by the non-DC table builders. Every query keeps
    ''' only records issued or transacted on or before strDate, which is placed in a # delimited
    ''' date literal. A key that matches no Case returns an empty string.
    ''' </summary>
    Public Function reviseSelectStatement(ByVal strType As String, _
        ByVal strDate As String) As String

        Dim strSQL As String = ""
        Select Case strType
            Case "Ordinary"
                ' Four UNION ALL branches give one row per share-creating record: ordinary shares
                ' of types 1, 3, 7 and 8, plus the preference, loan stock and option conversion
                ' transactions. ID is the parent record and Trans the record itself, so for
                ' OrdShare rows both are Od.ID. TOTAL adds to ShareNumber the BRSRevised amounts
                ' for that ID and Trans pair, skipping RevisionType '8' and revisions whose
                ' OrdShare is dated after strDate. When there are no such rows SUM is Null, the
                ' IIf test fails and 0 is added. For example, 1,000 shares revised by +500 and
                ' +250 give a TOTAL of 1,750.
                strSQL = "SELECT Od.ID AS ID, Od.ID AS Trans, Od.TypeOfShareID AS TID, TypeOfShare.Name AS Type, Od.IssueDate AS IssueDate, Od.NoOfShares AS ShareNumber, (ShareNumber + IIf((SELECT SUM(RevisedAmt) FROM BRSRevised INNER JOIN OrdShare ON BRSRevised.OrdShareID = OrdShare.ID WHERE BRSRevised.ShareID = Od.ID AND BRSRevised.TransID = Od.ID AND BRSRevised.RevisionType <> '8' AND OrdShare.IssueDate <=#" & strDate & "#)<>0, (SELECT SUM(RevisedAmt) FROM BRSRevised INNER JOIN OrdShare ON BRSRevised.OrdShareID = OrdShare.ID WHERE BRSRevised.ShareID = Od.ID AND BRSRevised.TransID = Od.ID AND BRSRevised.RevisionType <> '8' AND OrdShare.IssueDate <=#" & strDate & "#),0)) AS TOTAL, Od.IssueDate AS OriIssueDate, TypeOfShare.Name AS TypeName FROM OrdShare AS Od INNER JOIN TypeOfShare ON Od.TypeOfShareID = TypeOfShare.ID WHERE Od.TypeOfShareID In(1,3,7,8) AND Od.IssueDate <= #" & strDate & "# " & _
                    "UNION ALL " & _
                    "SELECT pt.PresShareID AS ID, pt.ID AS Trans, pt.TypeOfShareID AS TID, TypeOfShare.Name AS Type, pt.TransDate AS IssueDate, pt.NoOfOrdShares AS ShareNumber, (ShareNumber + IIf((SELECT SUM(RevisedAmt) FROM BRSRevised INNER JOIN OrdShare ON BRSRevised.OrdShareID = OrdShare.ID WHERE BRSRevised.ShareID = pt.PresShareID AND BRSRevised.TransID = pt.ID AND BRSRevised.RevisionType <> '8' AND OrdShare.IssueDate <=#" & strDate & "#) <> 0, (SELECT Sum(RevisedAmt) FROM BRSRevised INNER JOIN OrdShare ON BRSRevised.OrdShareID = OrdShare.ID WHERE BRSRevised.ShareID = pt.PresShareID AND BRSRevised.TransID = pt.ID AND BRSRevised.RevisionType <> '8' AND OrdShare.IssueDate <= #" & strDate & "#), 0)) AS TOTAL, (SELECT IssueDate FROM PrefShare WHERE PrefShare.ID = pt.PresShareID) AS OriIssueDate, (SELECT SubCategory.Name FROM PrefShare INNER JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID WHERE PrefShare.ID = pt.PresShareID) AS TypeName FROM PrefTrans AS pt INNER JOIN TypeOfShare ON pt.TypeOfShareID = TypeOfShare.ID WHERE pt.TransDate <= #" & strDate & "# " & _
                    "UNION ALL " & _
                    "SELECT lt.LoanStockID AS ID, lt.ID AS Trans, lt.TypeOfShareID AS TID, TypeOfShare.Name AS Type, lt.TransDate AS IssueDate, lt.NoOfOrdShares AS ShareNumber, (ShareNumber + IIf((SELECT SUM(RevisedAmt) FROM BRSRevised INNER JOIN OrdShare ON BRSRevised.OrdShareID = OrdShare.ID WHERE BRSRevised.ShareID = lt.LoanStockID AND BRSRevised.TransID = lt.ID AND BRSRevised.RevisionType <> '8' AND OrdShare.IssueDate <= #" & strDate & "#) <> 0, (SELECT Sum(RevisedAmt) FROM BRSRevised INNER JOIN OrdShare ON BRSRevised.OrdShareID = OrdShare.ID WHERE BRSRevised.ShareID = lt.LoanStockID AND BRSRevised.TransID = lt.ID AND BRSRevised.RevisionType <> '8' AND OrdShare.IssueDate <= #" & strDate & "#), 0)) AS TOTAL, (SELECT IssueDate FROM LoanStock WHERE LoanStock.ID = lt.LoanStockID) AS OriIssueDate, (SELECT SubCategory.Name FROM LoanStock INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID WHERE LoanStock.ID = lt.LoanStockID) AS TypeName FROM LoanStockTrans AS lt INNER JOIN TypeOfShare ON lt.TypeOfShareID = TypeOfShare.ID WHERE lt.TransDate <= #" & strDate & "# " & _
                    "UNION ALL " & _
                    "SELECT op.OptionID AS ID, op.ID AS Trans, op.TypeOfShareID AS TID, TypeOfShare.Name AS Type, op.TransDate AS IssueDate, op.NoOfOrdShares AS ShareNumber, (ShareNumber + IIf((SELECT SUM(RevisedAmt) FROM BRSRevised INNER JOIN OrdShare ON BRSRevised.OrdShareID = OrdShare.ID WHERE BRSRevised.ShareID = op.OptionID AND BRSRevised.TransID = op.ID AND BRSRevised.RevisionType <> '8' AND OrdShare.IssueDate <= #" & strDate & "#) <> 0, (SELECT Sum(RevisedAmt) FROM BRSRevised INNER JOIN OrdShare ON BRSRevised.OrdShareID = OrdShare.ID WHERE BRSRevised.ShareID = op.OptionID AND BRSRevised.TransID = op.ID AND BRSRevised.RevisionType <> '8' AND OrdShare.IssueDate <= #" & strDate & "#), 0)) AS TOTAL, (SELECT IssueDate FROM Options WHERE Options.ID = op.OptionID) AS OriIssueDate, (SELECT SubCategory.Name FROM Options INNER JOIN SubCategory ON Options.SubCategoryID = SubCategory.ID WHERE Options.ID = op.OptionID) AS TypeName FROM OptionTrans AS op INNER JOIN TypeOfShare ON op.TypeOfShareID = TypeOfShare.ID WHERE op.TransDate <= #" & strDate & "# ORDER BY TID, IssueDate"
            Case "Preference"
                ' Only rows with MainCategoryID 2 are taken. Name is aliased SName because
                ' revisePreferenceTable and PrefSubcategory read SName. Rows are ordered by
                ' PrefShareID, then ConvStartDate, so all conversion periods of one preference
                ' share sit together.
                strSQL = "SELECT PrefShareRatio.ID, PrefShareID, SubCategoryID, Name as SName, IssueDate, PrefShareBalance, ConvStartDate, ConvEndDate FROM (PrefShare INNER JOIN PrefShareRatio ON PrefShare.ID = PrefShareRatio.PrefShareID) INNER JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID WHERE MainCategoryID = 2 AND IssueDate <= #" & strDate & "# ORDER BY PrefShareID, ConvStartDate"
            Case "LoanStock"
                ' This query has no category filter, unlike the preference query. Name keeps its
                ' own name, which is why reviseLoanStockTable and LSSubcategory read Name rather
                ' than SName.
                strSQL = "SELECT LoanStockRatio.ID, LoanStockID, SubCategoryID, Name, IssueDate, LoanStockBalance, ConvStartDate, ConvEndDate FROM (LoanStock INNER JOIN LoanStockRatio ON LoanStock.ID = LoanStockRatio.LoanStockID) INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID WHERE IssueDate <= #" & strDate & "# ORDER BY LoanStockID, ConvStartDate"
            Case "Options"
                ' Options and warrants share the Options and OptionRatio tables. Only the
                ' TypeOfShareID filter tells them apart: 15 here and 16 in the Warrant case.
                strSQL = "SELECT OptionRatio.ID, OptionID, SubcategoryID, Name, IssueDate, OptionBalance, ConvStartDate, ConvEndDate FROM SubCategory INNER JOIN (Options INNER JOIN OptionRatio ON Options.ID = OptionRatio.OptionID) ON SubCategory.ID = Options.SubCategoryID WHERE TypeOfShareID = 15 AND IssueDate <= #" & strDate & "# ORDER BY OptionID, ConvStartDate"
            Case "OptionExercisePrice"
                ' The exercise-price queries alias every column with an E prefix (EID, EOID, ESID,
                ' ESName, EDate, EBalance). The exercise-price table builders copy by exactly
                ' these names, so renaming an alias breaks them. Rows are ordered by option, then
                ' by DateFrom.
                strSQL = "SELECT OptionExercisePrice.ID AS EID, OptionID AS EOID, SubcategoryID as ESID, Name AS ESName, IssueDate AS EDate, OptionBalance as EBalance, DateFrom, DateTo FROM SubCategory INNER JOIN (Options INNER JOIN OptionExercisePrice ON Options.ID = OptionExercisePrice.OptionID) ON SubCategory.ID = Options.SubCategoryID WHERE TypeOfShareID = 15 AND IssueDate <= #" & strDate & "# ORDER BY OptionID, DateFrom"
            Case "Warrant"
                ' This is the same text as the Options case except for TypeOfShareID 16, so a
                ' column change made to one of the two must be made to both.
                strSQL = "SELECT OptionRatio.ID, OptionID, SubcategoryID, Name, IssueDate, OptionBalance, ConvStartDate, ConvEndDate FROM SubCategory INNER JOIN (Options INNER JOIN OptionRatio ON Options.ID = OptionRatio.OptionID) ON SubCategory.ID = Options.SubCategoryID WHERE TypeOfShareID = 16 AND IssueDate <= #" & strDate & "# ORDER BY OptionID, ConvStartDate"
            Case "WarrantExercisePrice"
                strSQL = "SELECT OptionExercisePrice.ID AS EID, OptionID AS EOID, SubcategoryID as ESID, Name AS ESName, IssueDate AS EDate, OptionBalance as EBalance, DateFrom, DateTo FROM SubCategory INNER JOIN (Options INNER JOIN OptionExercisePrice ON Options.ID = OptionExercisePrice.OptionID) ON SubCategory.ID = Options.SubCategoryID WHERE TypeOfShareID = 16 AND IssueDate <= #" & strDate & "# ORDER BY OptionID, DateFrom"
        End Select
        Return strSQL
    End Function

    ''' <summary>
    ''' Runs the Ordinary query for strDate, copies its rows into a new table that has one extra
    ''' column named by strType, and binds objDataGrid to that table. Any earlier DataSource on the
    ''' grid is replaced.
    ''' </summary>
    Public Sub revisedOrdSelect(ByVal strDate As String, _
    ByVal strType As String, ByVal objDataGrid As DataGridView)
        'function to fill in the dataGridView of the RevisedDetail form
        Dim strSQL As String = ""

        Dim OrdDT As DataTable
        Dim rowData As DataRow
        Dim intCount As Integer
        Dim WholeBonusDT As New DataTable("BonusTable")

        strSQL = reviseSelectStatement("Ordinary", strDate)
        OrdDT = dtblMain(strSQL)

        'create the fields of the table
        With WholeBonusDT.Columns
            .Add("ID", System.Type.GetType("System.Int32"))
            .Add("Trans", System.Type.GetType("System.Int32"))
            .Add("TID", System.Type.GetType("System.Int32"))
            .Add("Type", System.Type.GetType("System.String"))
            .Add("IssueDate", System.Type.GetType("System.DateTime"))
            .Add("ShareNumber", System.Type.GetType("System.Int64"))
            .Add("TOTAL", System.Type.GetType("System.Int64"))
            ' The strType column sits between TOTAL and OriIssueDate and is never filled below, so
            ' every row starts with DBNull there. At index 7 it falls outside the read-only range
            ' set at the end and stays editable. strType must differ from the other nine column
            ' names, or Add throws DuplicateNameException.
            .Add(strType, System.Type.GetType("System.String"))
            .Add("OriIssueDate", System.Type.GetType("System.DateTime"))
            .Add("TypeName", System.Type.GetType("System.String"))

        End With

        ' The copy gives the grid the typed columns above (Int32, Int64, DateTime) plus the
        ' strType column, which OrdDT does not have. An empty result leaves WholeBonusDT without
        ' rows, and that empty table is still bound.
        With OrdDT
            If .Rows.Count > 0 Then
                For intCount = 0 To .Rows.Count - 1

                    rowData = WholeBonusDT.NewRow()
                    rowData("ID") = .Rows(intCount).Item("ID")
                    rowData("Trans") = .Rows(intCount).Item("Trans")
                    rowData("TID") = .Rows(intCount).Item("TID")
                    rowData("Type") = .Rows(intCount).Item("Type")
                    rowData("IssueDate") = .Rows(intCount).Item("IssueDate")
                    rowData("ShareNumber") = .Rows(intCount).Item("ShareNumber")
                    rowData("TOTAL") = .Rows(intCount).Item("TOTAL")
                    rowData("OriIssueDate") = .Rows(intCount).Item("OriIssueDate")
                    rowData("TypeName") = .Rows(intCount).Item("TypeName")
                    WholeBonusDT.Rows.Add(rowData)

                Next
            End If
        End With

        ' Indexes 0 to 6 are ID, Trans, TID, Type, IssueDate, ShareNumber and TOTAL, provided the
        ' grid generates its columns in the table's order. Inserting a column before TOTAL above
        ' would shift which columns are locked.
        With objDataGrid
            .DataSource = WholeBonusDT
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(3).ReadOnly = True
            .Columns(4).ReadOnly = True
            .Columns(5).ReadOnly = True
            .Columns(6).ReadOnly = True
        End With

    End Sub


    ''' <summary>
    ''' Adds twelve columns to the caller's objDataTable and fills the first eight from the
    ''' Preference query for strDate. It then overlays ConvertFrom and ConvertTo from the values
    ''' GetBSRDataTable returns for "prefshare" on that date. ReviseFrom and ReviseTo are created
    ''' but left empty here.
    ''' </summary>
    Public Function revisePreferenceTable(ByVal objDataTable As DataTable, _
        ByVal strDate As String) As DataTable

        Dim ProjDT As DataTable
        ' intCount is Int16, so these loops can index at most 32,767 rows. A result with more rows
        ' overflows when the loop bound is converted to Int16.
        Dim intCount As Int16
        Dim rowData As DataRow
        Dim strSQL As String = ""
        Dim BDataTable As DataTable

        strSQL = reviseSelectStatement("Preference", strDate)
        ProjDT = dtblMain(strSQL)

        ' Columns.Add throws DuplicateNameException when a column of the same name already exists,
        ' so objDataTable must arrive without any of these twelve columns.
        With objDataTable.Columns


            .Add("ID", System.Type.GetType("System.Int32"))
            .Add("PrefShareID", System.Type.GetType("System.Int32"))
            .Add("SubCategoryID", System.Type.GetType("System.Int32"))
            .Add("SName", System.Type.GetType("System.String"))
            .Add("IssueDate", System.Type.GetType("System.DateTime"))
            .Add("PrefShareBalance", System.Type.GetType("System.Int64"))
            .Add("ConvStartDate", System.Type.GetType("System.DateTime"))
            .Add("ConvEndDate", System.Type.GetType("System.DateTime"))
            .Add("ConvertFrom", System.Type.GetType("System.Int32"))
            .Add("ConvertTo", System.Type.GetType("System.Decimal"))
            .Add("ReviseFrom", System.Type.GetType("System.Int32"))
            .Add("ReviseTo", System.Type.GetType("System.String"))

        End With

        ' Only the eight query columns are copied. ConvertFrom, ConvertTo, ReviseFrom and ReviseTo
        ' stay DBNull unless the overlay below sets them.
        With ProjDT
            If .Rows.Count > 0 Then
                For intCount = 0 To .Rows.Count - 1
                    rowData = objDataTable.NewRow()
                    rowData("ID") = .Rows(intCount)("ID")
                    rowData("PrefShareID") = .Rows(intCount)("PrefShareID")
                    rowData("SubCategoryID") = .Rows(intCount)("SubCategoryID")
                    rowData("SName") = .Rows(intCount)("SName")
                    rowData("IssueDate") = .Rows(intCount)("IssueDate")
                    rowData("PrefShareBalance") = .Rows(intCount)("PrefShareBalance")
                    rowData("ConvStartDate") = .Rows(intCount)("ConvStartDate")
                    rowData("ConvEndDate") = .Rows(intCount)("ConvEndDate")

                    objDataTable.Rows.Add(rowData)
                Next
            End If
        End With

        'to check whether have rows in the BSR (Past before) or not
        'if yes, then will retrieve the data from bsr which is convertfrom and convertto
        BDataTable = GetBSRDataTable("prefshare", strDate)

        ' The overlay pairs row i of BDataTable with row i of objDataTable and writes only when
        ' their ID values are equal. It therefore assumes the saved rows come back in the same
        ' order as the Preference query (PrefShareID, ConvStartDate) and that BDataTable has no
        ' more rows than objDataTable. A row whose counterpart sits at a different position keeps
        ' DBNull ratios.
        If BDataTable.Rows.Count > 0 Then
            'add the items from bsr into the prefdatatable
            If objDataTable.Rows.Count > 0 Then

                For intCount = 0 To BDataTable.Rows.Count - 1

                    'to check the datatable (from BSR) ID is equal with main datatable PrefShare ID
                    If BDataTable.Rows(intCount)("ID") = objDataTable.Rows(intCount)("ID") Then

                        objDataTable.Rows(intCount)("ConvertFrom") = BDataTable.Rows(intCount)("ConvertFrom")
                        objDataTable.Rows(intCount)("ConvertTo") = BDataTable.Rows(intCount)("ConvertTo")

                    End If

                Next

            End If

        End If

        ' Returns the same DataTable instance that was passed in, now holding the columns and
        ' rows, so a caller's own reference already shows the changes.
        Return objDataTable

    End Function

    ''' <summary>
    ''' Follows the same steps as revisePreferenceTable for loan stock, using the "LoanStock" query
    ''' and the saved "loanstock" values. Balance, ConvertFrom and ReviseFrom are Decimal here
    ''' instead of Int64 or Int32, so fractional ratios keep their decimals. The name column is
    ''' Name, as the query returns it.
    ''' </summary>
    Public Function reviseLoanStockTable(ByVal objDataTable As DataTable, _
    ByVal strDate As String) As DataTable

        Dim ProjDT As DataTable
        Dim intCount As Int16
        Dim rowData As DataRow
        Dim strSQL As String = ""
        Dim BDataTable As DataTable

        strSQL = reviseSelectStatement("LoanStock", strDate)
        ProjDT = dtblMain(strSQL)

        With objDataTable.Columns

            .Add("ID", System.Type.GetType("System.Int32"))
            .Add("LoanStockID", System.Type.GetType("System.Int32"))
            .Add("SubCategoryID", System.Type.GetType("System.Int32"))
            .Add("Name", System.Type.GetType("System.String"))
            .Add("IssueDate", System.Type.GetType("System.DateTime"))
            .Add("LoanStockBalance", System.Type.GetType("System.Decimal"))
            .Add("ConvStartDate", System.Type.GetType("System.DateTime"))
            .Add("ConvEndDate", System.Type.GetType("System.DateTime"))
            .Add("ConvertFrom", System.Type.GetType("System.Decimal"))
            .Add("ConvertTo", System.Type.GetType("System.Decimal"))
            .Add("ReviseFrom", System.Type.GetType("System.Decimal"))
            .Add("ReviseTo", System.Type.GetType("System.String"))

        End With

        With ProjDT
            If .Rows.Count > 0 Then
                For intCount = 0 To .Rows.Count - 1
                    rowData = objDataTable.NewRow()
                    rowData("ID") = .Rows(intCount)("ID")
                    rowData("LoanStockID") = .Rows(intCount)("LoanStockID")
                    rowData("SubCategoryID") = .Rows(intCount)("SubCategoryID")
                    rowData("Name") = .Rows(intCount)("Name")
                    rowData("IssueDate") = .Rows(intCount)("IssueDate")
                    rowData("LoanStockBalance") = .Rows(intCount)("LoanStockBalance")
                    rowData("ConvStartDate") = .Rows(intCount)("ConvStartDate")
                    rowData("ConvEndDate") = .Rows(intCount)("ConvEndDate")

                    objDataTable.Rows.Add(rowData)
                Next
            End If
        End With

        'to check whether have rows in the BSR (Past before) or not
        'if yes, then will retrieve the data from bsr which is convertfrom and convertto
        BDataTable = GetBSRDataTable("loanstock", strDate)

        ' Uses the positional match of the preference version: row i of the saved values updates
        ' row i of the loan stock table only when both rows carry the same LoanStockRatio ID.
        If BDataTable.Rows.Count > 0 Then
            'add the items from bsr into the loan stock datatable
            If objDataTable.Rows.Count > 0 Then

                For intCount = 0 To BDataTable.Rows.Count - 1

                    'to check the datatable (from BSR) ID is equal with main datatable ID
                    If BDataTable.Rows(intCount)("ID") = objDataTable.Rows(intCount)("ID") Then

                        objDataTable.Rows(intCount)("ConvertFrom") = BDataTable.Rows(intCount)("ConvertFrom")
                        objDataTable.Rows(intCount)("ConvertTo") = BDataTable.Rows(intCount)("ConvertTo")

                    End If

                Next

            End If

        End If

        Return objDataTable

    End Function

    ''' <summary>
    ''' Follows the same steps for options. The "Options" query (TypeOfShareID 15) supplies the
    ''' rows, and the saved "optionratio" values supply ConvertFrom and ConvertTo. The parent key
    ''' column is OptionID, which Subcategory later groups by.
    ''' </summary>
    Public Function reviseOptionTable(ByVal objDataTable As DataTable, _
        ByVal strDate As String) As DataTable

        Dim ProjDT As DataTable
        Dim intCount As Int16
        Dim rowData As DataRow
        Dim strSQL As String = ""
        Dim BDataTable As DataTable

        strSQL = reviseSelectStatement("Options", strDate)
        ProjDT = dtblMain(strSQL)

        With objDataTable.Columns

            .Add("ID", System.Type.GetType("System.Int32"))
            .Add("OptionID", System.Type.GetType("System.Int32"))
            .Add("SubcategoryID", System.Type.GetType("System.Int32"))
            .Add("Name", System.Type.GetType("System.String"))
            .Add("IssueDate", System.Type.GetType("System.DateTime"))
            .Add("OptionBalance", System.Type.GetType("System.Int64"))
            .Add("ConvStartDate", System.Type.GetType("System.DateTime"))
            .Add("ConvEndDate", System.Type.GetType("System.DateTime"))
            .Add("ConvertFrom", System.Type.GetType("System.Int32"))
            .Add("ConvertTo", System.Type.GetType("System.Decimal"))
            .Add("ReviseFrom", System.Type.GetType("System.Int32"))
            .Add("ReviseTo", System.Type.GetType("System.String"))

        End With

        With ProjDT
            If .Rows.Count > 0 Then
                For intCount = 0 To .Rows.Count - 1
                    rowData = objDataTable.NewRow()
                    rowData("ID") = .Rows(intCount)("ID")
                    rowData("OptionID") = .Rows(intCount)("OptionID")
                    rowData("SubcategoryID") = .Rows(intCount)("SubcategoryID")
                    rowData("Name") = .Rows(intCount)("Name")
                    rowData("IssueDate") = .Rows(intCount)("IssueDate")
                    rowData("OptionBalance") = .Rows(intCount)("OptionBalance")
                    rowData("ConvStartDate") = .Rows(intCount)("ConvStartDate")
                    rowData("ConvEndDate") = .Rows(intCount)("ConvEndDate")
                    objDataTable.Rows.Add(rowData)
                Next
            End If

        End With

        'to check whether have rows in the BSR (Past before) or not
        'if yes, then will retrieve the data from bsr which is convertfrom and convertto
        BDataTable = GetBSRDataTable("optionratio", strDate)

        ' ID here is the OptionRatio ID. The saved row at the same position must carry that ID for
        ' its ratio to be copied.
        If BDataTable.Rows.Count > 0 Then
            'add the items from bsr into the option datatable
            If objDataTable.Rows.Count > 0 Then

                For intCount = 0 To BDataTable.Rows.Count - 1

                    'to check the datatable (from BSR) ID is equal with main datatable ID
                    If BDataTable.Rows(intCount)("ID") = objDataTable.Rows(intCount)("ID") Then
                        objDataTable.Rows(intCount)("ConvertFrom") = BDataTable.Rows(intCount)("ConvertFrom")
                        objDataTable.Rows(intCount)("ConvertTo") = BDataTable.Rows(intCount)("ConvertTo")

                    End If

                Next

            End If

        End If

        Return objDataTable

    End Function


    ''' <summary>
    ''' Fills the option exercise-price table. The E-prefixed columns come from the
    ''' "OptionExercisePrice" query, and the saved "optionprice" values supply ConvertPrice as text.
    ''' RevisePrice is created but not filled here, and the loop counter is Integer rather than
    ''' Int16.
    ''' </summary>
    Public Function reviseOptionExercisePriceTable(ByVal objDataTable As DataTable, _
    ByVal strDate As String) As DataTable

        Dim ProjDT As DataTable
        Dim intCount As Integer
        Dim rowData As DataRow
        Dim UDataTable As DataTable

        Dim strSQL = reviseSelectStatement("OptionExercisePrice", strDate)
        ProjDT = dtblMain(strSQL)

        With objDataTable.Columns

            .Add("EID", System.Type.GetType("System.Int32"))
            .Add("EOID", System.Type.GetType("System.Int32"))
            .Add("ESID", System.Type.GetType("System.Int32"))
            .Add("ESName", System.Type.GetType("System.String"))
            .Add("EDate", System.Type.GetType("System.DateTime"))
            .Add("EBalance", System.Type.GetType("System.Int64"))
            .Add("DateFrom", System.Type.GetType("System.DateTime"))
            .Add("DateTo", System.Type.GetType("System.DateTime"))
            .Add("ConvertPrice", System.Type.GetType("System.String"))
            .Add("RevisePrice", System.Type.GetType("System.String"))

        End With

        With ProjDT
            If .Rows.Count > 0 Then
                For intCount = 0 To .Rows.Count - 1
                    rowData = objDataTable.NewRow()
                    rowData("EID") = .Rows(intCount)("EID")
                    rowData("EOID") = .Rows(intCount)("EOID")
                    rowData("ESID") = .Rows(intCount)("ESID")
                    rowData("ESName") = .Rows(intCount)("ESName")
                    rowData("EDate") = .Rows(intCount)("EDate")
                    rowData("EBalance") = .Rows(intCount)("EBalance")
                    rowData("DateFrom") = .Rows(intCount)("DateFrom")
                    rowData("DateTo") = .Rows(intCount)("DateTo")

                    objDataTable.Rows.Add(rowData)
                Next
            End If

        End With

        'to check whether have rows in the BSR (Past before) or not
        'if yes, then will retrieve the data from bsr which is the convert price
        UDataTable = GetBSRDataTable("optionprice", strDate)
        If UDataTable.Rows.Count > 0 Then
            'add the items from bsr into the exercise price datatable
            If objDataTable.Rows.Count > 0 Then

                ' The saved ID is compared with EID, the OptionExercisePrice row ID, again row by
                ' row at the same position.
                For intCount = 0 To UDataTable.Rows.Count - 1

                    'to check the datatable (from BSR) ID is equal with main datatable ID
                    If UDataTable.Rows(intCount)("ID") = objDataTable.Rows(intCount)("EID") Then

                        ' CDbl followed by ToString("N4") stores the price as text with four
                        ' decimals and the current culture's separators. With comma grouping and
                        ' point decimals, 2.5 becomes "2.5000" and 1234.56789 becomes
                        ' "1,234.5679". A DBNull price makes CDbl throw.
                        objDataTable.Rows(intCount)("ConvertPrice") = CDbl(UDataTable.Rows(intCount)("ConvertPrice")).ToString("N4")

                    End If

                Next



            End If

        End If

        Return objDataTable

    End Function

    ''' <summary>
    ''' Warrant counterpart of reviseOptionTable. The "Warrant" query differs from the Options query
    ''' only by TypeOfShareID 16, and the saved values come from "warrantratio".
    ''' </summary>
    Public Function reviseWarrantDataTable(ByVal objDataTable As DataTable, _
        ByVal strDate As String) As DataTable

        Dim ProjDT As DataTable
        Dim intCount As Int16
        Dim rowData As DataRow
        Dim strSQL As String = ""
        Dim BDataTable As DataTable

        strSQL = reviseSelectStatement("Warrant", strDate)
        ProjDT = dtblMain(strSQL)

        With objDataTable.Columns

            .Add("ID", System.Type.GetType("System.Int32"))
            .Add("OptionID", System.Type.GetType("System.Int32"))
            .Add("SubcategoryID", System.Type.GetType("System.Int32"))
            .Add("Name", System.Type.GetType("System.String"))
            .Add("IssueDate", System.Type.GetType("System.DateTime"))
            .Add("OptionBalance", System.Type.GetType("System.Int64"))
            .Add("ConvStartDate", System.Type.GetType("System.DateTime"))
            .Add("ConvEndDate", System.Type.GetType("System.DateTime"))
            .Add("ConvertFrom", System.Type.GetType("System.Int32"))
            .Add("ConvertTo", System.Type.GetType("System.Decimal"))
            .Add("ReviseFrom", System.Type.GetType("System.Int32"))
            .Add("ReviseTo", System.Type.GetType("System.String"))

        End With

        With ProjDT
            If .Rows.Count > 0 Then
                For intCount = 0 To .Rows.Count - 1
                    rowData = objDataTable.NewRow()
                    rowData("ID") = .Rows(intCount)("ID")
                    rowData("OptionID") = .Rows(intCount)("OptionID")
                    rowData("SubcategoryID") = .Rows(intCount)("SubcategoryID")
                    rowData("Name") = .Rows(intCount)("Name")
                    rowData("IssueDate") = .Rows(intCount)("IssueDate")
                    rowData("OptionBalance") = .Rows(intCount)("OptionBalance")
                    rowData("ConvStartDate") = .Rows(intCount)("ConvStartDate")
                    rowData("ConvEndDate") = .Rows(intCount)("ConvEndDate")
                    objDataTable.Rows.Add(rowData)
                Next
            End If

        End With

        'to check whether have rows in the BSR (Past before) or not
        'if yes, then will retrieve the data from bsr which is convertfrom and convertto
        BDataTable = GetBSRDataTable("warrantratio", strDate)

        If BDataTable.Rows.Count > 0 Then
            'add the items from bsr into the warrant datatable
            If objDataTable.Rows.Count > 0 Then

                ' As with options, a saved ratio is copied only when the warrant table row at the
                ' same index carries the same OptionRatio ID.
                For intCount = 0 To BDataTable.Rows.Count - 1

                    'to check the datatable (from BSR) ID is equal with main datatable ID
                    If BDataTable.Rows(intCount)("ID") = objDataTable.Rows(intCount)("ID") Then
                        objDataTable.Rows(intCount)("ConvertFrom") = BDataTable.Rows(intCount)("ConvertFrom")
                        objDataTable.Rows(intCount)("ConvertTo") = BDataTable.Rows(intCount)("ConvertTo")

                    End If

                Next

            End If

        End If


        Return objDataTable

    End Function

    ''' <summary>
    ''' Warrant counterpart of reviseOptionExercisePriceTable. It reads the "WarrantExercisePrice"
    ''' query and the saved "warrantprice" values, with the same ten columns and the same
    ''' four-decimal ConvertPrice text.
    ''' </summary>
    Public Function reviseWarrantExcersicePriceTable(ByVal objDataTable As DataTable, _
        ByVal strDate As String) As DataTable

        Dim ProjDT As DataTable
        Dim intCount As Integer
        Dim rowData As DataRow
        Dim UDataTable As DataTable

        Dim strSQL = reviseSelectStatement("WarrantExercisePrice", strDate)
        ProjDT = dtblMain(strSQL)

        With objDataTable.Columns

            .Add("EID", System.Type.GetType("System.Int32"))
            .Add("EOID", System.Type.GetType("System.Int32"))
            .Add("ESID", System.Type.GetType("System.Int32"))
            .Add("ESName", System.Type.GetType("System.String"))
            .Add("EDate", System.Type.GetType("System.DateTime"))
            .Add("EBalance", System.Type.GetType("System.Int64"))
            .Add("DateFrom", System.Type.GetType("System.DateTime"))
            .Add("DateTo", System.Type.GetType("System.DateTime"))
            .Add("ConvertPrice", System.Type.GetType("System.String"))
            .Add("RevisePrice", System.Type.GetType("System.String"))

        End With

        With ProjDT
            If .Rows.Count > 0 Then
                For intCount = 0 To .Rows.Count - 1
                    rowData = objDataTable.NewRow()
                    rowData("EID") = .Rows(intCount)("EID")
                    rowData("EOID") = .Rows(intCount)("EOID")
                    rowData("ESID") = .Rows(intCount)("ESID")
                    rowData("ESName") = .Rows(intCount)("ESName")
                    rowData("EDate") = .Rows(intCount)("EDate")
                    rowData("EBalance") = .Rows(intCount)("EBalance")
                    rowData("DateFrom") = .Rows(intCount)("DateFrom")
                    rowData("DateTo") = .Rows(intCount)("DateTo")

                    objDataTable.Rows.Add(rowData)
                Next
            End If

        End With

        'to check whether have rows in the BSR (Past before) or not
        'if yes, then will retrieve the data from bsr which is the convert price
        UDataTable = GetBSRDataTable("warrantprice", strDate)

        If UDataTable.Rows.Count > 0 Then
            'add the items from bsr into the exercise price datatable
            If objDataTable.Rows.Count > 0 Then

                For intCount = 0 To UDataTable.Rows.Count - 1

                    'to check the datatable (from BSR) ID is equal with main datatable ID
                    If UDataTable.Rows(intCount)("ID") = objDataTable.Rows(intCount)("EID") Then
                        ' Four-decimal text, as in the option version: 0.75 becomes "0.7500".
                        objDataTable.Rows(intCount)("ConvertPrice") = CDbl(UDataTable.Rows(intCount)("ConvertPrice")).ToString("N4")

                    End If

                Next

            End If

        End If

        Return objDataTable

    End Function

    ''' <summary>
    ''' Builds the list of holdings revised by one ordinary-share action, intID dated strDate, with
    ''' one row per BRSRevised record whose OrdShareID is intID. ShareType picks the source through
    ''' nested IIf: types 1, 3, 7 and 8 read from OrdShare, 10 from PrefTrans, 12 from
    ''' LoanStockTrans, and 13 and 14 from OptionTrans. Any other ShareType reaches the innermost
    ''' IIf, which has no false part, and yields Null. The column names and order match the table
    ''' revisedOrdSelect builds, with strType already present as an alias.
    ''' </summary>
    Public Function reviseDCOrdSelectStatement(ByVal strType As String, _
        ByVal intID As Integer, ByVal strDate As String) As String
        ' TOTAL is ShareNumber plus the BRSRevised amounts for the same ShareID and TransID made
        ' by other actions of types 2, 4, 5 and 8. Only actions dated before strDate, or dated on
        ' strDate with a smaller ID than intID, are counted. Action intID itself and RevisionType
        ' '8' are excluded, and when nothing matches, 0 is added. For example, a holding of 1,000
        ' with +100 from an earlier action and +50 from action 15 on the same date gives 1,150
        ' when revising action 20; amounts from action 25 on that date are ignored.
        Dim strSQL As String

        'select from both bsrrevised and ordshare
        'get all details except for the revisedamt field, where the value of ordshare will be stored in before revisedamt field in bsrrevised table
        'field revisedamt in revised table will contain only the shares that are revised in this session

        Dim add As String = "SELECT a.ShareID AS ID, a.TransID AS Trans, a.ShareType AS TID, TypeOfShare.Name AS Type, " & _
                "IIf(a.ShareType=1,OrdShare.IssueDate,IIf(a.ShareType=3,OrdShare.IssueDate,IIf(a.ShareType=7,OrdShare.IssueDate,IIf(a.ShareType=8,OrdShare.IssueDate,IIf(a.ShareType=10,PrefTrans.TransDate,IIf(a.ShareType=12,LoanStockTrans.TransDate,IIf(a.ShareType=13,OptionTrans.TransDate,IIf(a.ShareType=14,OptionTrans.TransDate))))))))" & _
                " AS IssueDate, " & _
                "IIf(a.ShareType=1,OrdShare.NoOfShares,IIf(a.ShareType=3,OrdShare.NoOfShares,IIf(a.ShareType=7,OrdShare.NoOfShares,IIf(a.ShareType=8,OrdShare.NoOfShares,IIf(a.ShareType=10,PrefTrans.NoOfOrdShares,IIf(a.ShareType=12,LoanStockTrans.NoOfOrdShares,IIf(a.ShareType=13,OptionTrans.NoOfOrdShares,IIf(a.ShareType=14,OptionTrans.NoOfOrdShares))))))))" & _
                " AS ShareNumber, " & _
                "(ShareNumber + " & _
                "IIf((SELECT SUM(RevisedAmt) FROM BRSRevised LEFT JOIN OrdShare ON BRSRevised.ShareID = OrdShare.ID " & _
                "WHERE BRSRevised.ShareID = a.ShareID AND BRSRevised.TransID = a.TransID " & _
                "AND BRSRevised.OrdShareID IN(SELECT ID FROM OrdShare WHERE (IssueDate< #" & strDate & "# AND TypeOfShareID In(2,4,5,8)) " & _
                "OR (IssueDate = #" & strDate & "# AND ID < " & intID & " AND TypeOfShareID In(2,4,5,8))) AND BRSRevised.RevisionType <> '8' AND BRSRevised.OrdShareID <> " & intID & ") <> 0, " & _
                "(SELECT SUM(RevisedAmt) FROM BRSRevised LEFT JOIN OrdShare ON BRSRevised.ShareID = OrdShare.ID " & _
                "WHERE BRSRevised.ShareID = a.ShareID AND BRSRevised.TransID = a.TransID " & _
                "AND BRSRevised.OrdShareID IN(SELECT ID FROM OrdShare WHERE (IssueDate< #" & strDate & "# AND TypeOfShareID In(2,4,5,8)) " & _
                "OR (IssueDate = #" & strDate & "# AND ID < " & intID & " AND TypeOfShareID In(2,4,5,8))) AND BRSRevised.RevisionType <> '8' AND BRSRevised.OrdShareID <> " & intID & ") ,0))" & _
                " AS TOTAL, " & _
                "IIf((format(a.RevisedAmt,'###,###,###,###,###,###,###,###,###,###,###,###,###'))>'',format(a.RevisedAmt,'###,###,###,###,###,###,###,###,###,###,###,###,###'),'0') AS " & strType & ", " & _
                "IIf(a.ShareType = 1, OrdShare.IssueDate," & _
                "IIf(a.ShareType = 3,OrdShare.IssueDate, " & _
                "IIf(a.ShareType =7, OrdShare.IssueDate, " & _
                "IIf(a.ShareType =8, OrdShare.IssueDate, " & _
                "IIf(a.ShareType =10, (SELECT IssueDate FROM PrefShare WHERE ID = PrefTrans.PresShareID), " & _
                "IIf(a.ShareType = 12, (SELECT IssueDate FROM LoanStock WHERE ID = LoanStockTrans.LoanStockID), " & _
                "IIf(a.ShareType = 13, (SELECT IssueDate FROM Options WHERE ID = OptionTrans.OptionID), " & _
                "IIf(a.ShareType = 14, (SELECT IssueDate FROM Options WHERE ID = OptionTrans.OptionID))))))))) AS OriIssueDate, " & _
                "IIf(a.ShareType=1,TypeOfShare.Name,IIf(a.ShareType=3,TypeOfShare.Name,IIf(a.ShareType=7,TypeOfShare.Name,IIf(a.ShareType=8,TypeOfShare.Name,IIf(a.ShareType=10,(SELECT NAME FROM PrefShare INNER JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID WHERE PrefShare.ID = PrefTrans.PresShareID),IIf(a.ShareType=12,(SELECT Name FROM LoanStock INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID WHERE LoanStock.ID = LoanStockTrans.LoanStockID),IIf(a.ShareType=13,(SELECT Name From Options INNER JOIN SubCategory ON Options.SubCategoryID = SubCategory.ID WHERE Options.ID = OptionTrans.OptionID),IIf(a.ShareType=14,(SELECT Name From Options INNER JOIN SubCategory ON Options.SubCategoryID = SubCategory.ID WHERE Options.ID = OptionTrans.OptionID))))))))) AS TypeName " & _
                            "FROM ((((BRSRevised AS a " & _
                            "LEFT JOIN OrdShare ON a.ShareID=OrdShare.ID) " & _
                            "LEFT JOIN PrefTrans ON a.TransID=PrefTrans.ID) " & _
                            "LEFT JOIN LoanStockTrans ON a.TransID=LoanStockTrans.ID) " & _
                            "LEFT JOIN OptionTrans ON a.TransID=OptionTrans.ID) " & _
                            "INNER JOIN TypeOfShare ON a.ShareType=TypeOfShare.ID WHERE a.OrdShareID = " & intID & " ORDER BY a.ShareType, IssueDate, a.ShareID"
        ' The strType column shows a.RevisedAmt with thousands separators. The '#' placeholders
        ' print nothing for zero, so the IIf substitutes '0': 1234567 becomes "1,234,567" and 0
        ' becomes "0". For types 10, 12, 13 and 14, OriIssueDate and TypeName look up the parent
        ' preference share, loan stock or option; ordinary types use the OrdShare date and the
        ' TypeOfShare name. All four LEFT JOINs run for every row, and the IIf chain decides which
        ' joined values count.
        strSQL = add

        Return strSQL

    End Function

    ''' <summary>
    ''' DC counterpart of reviseSelectStatement for the non-ordinary kinds. Each query also returns
    ''' the ratio record's starting number as ConvertFrom (ConvRateFrom for preference, ConvFrom
    ''' otherwise), which the revisedDC table builders copy directly. The preference query filters
    ''' on TypeOfShareID 9 instead of MainCategoryID 2. A key that matches no Case returns an empty
    ''' string.
    ''' </summary>
    Public Function reviseDCNotOrdSelectStatement(ByVal strType As String, _
        ByVal strDate As String) As String

        Dim strSQL As String = ""
        Select Case strType
            Case "Preference"
                strSQL = "SELECT PrefShareRatio.ID, PrefShareID, SubCategoryID, Name As SName, IssueDate, PrefShareBalance, ConvStartDate, ConvEndDate, ConvRateFrom AS ConvertFrom FROM (PrefShare INNER JOIN PrefShareRatio ON PrefShare.ID = PrefShareRatio.PrefShareID) INNER JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID WHERE IssueDate <= #" & strDate & "# AND TypeOfShareID = 9 ORDER BY PrefShareID, ConvStartDate"
            ' The key here is spelled "loanStock", which is what revisedDCLoanStockTable passes.
            ' reviseSelectStatement uses "LoanStock", so under case-sensitive comparison the two
            ' key sets are not interchangeable.
            Case "loanStock"
                strSQL = "SELECT LoanStockRatio.ID, LoanStockID, SubcategoryID, Name, IssueDate, LoanStockBalance, ConvStartDate, ConvEndDate, ConvFrom as ConvertFrom FROM (LoanStock INNER JOIN LoanStockRatio ON LoanStock.ID = LoanStockRatio.LoanStockID) INNER JOIN SubCategory ON LoanStock.SubCategoryID = Subcategory.ID WHERE IssueDate <= #" & strDate & "# ORDER BY LoanStockID, ConvStartDate"
            Case "Options"
                strSQL = "SELECT OptionRatio.ID, OptionID, SubcategoryID, Name, IssueDate, OptionBalance, ConvStartDate, ConvEndDate, ConvFrom AS ConvertFrom FROM SubCategory INNER JOIN (Options INNER JOIN OptionRatio ON Options.ID = OptionRatio.OptionID) ON SubCategory.ID = Options.SubCategoryID WHERE TypeOfShareID = 15 AND IssueDate <= #" & strDate & "# ORDER BY OptionID, ConvStartDate"
            Case "OptionExercisePrice"
                strSQL = "SELECT OptionExercisePrice.ID AS EID, OptionID AS EOID, SubcategoryId as ESID, Name AS ESName, IssueDate AS EDate, OptionBalance as EBalance, DateFrom, DateTo FROM SubCategory INNER JOIN (Options INNER JOIN OptionExercisePrice ON Options.ID = OptionExercisePrice.OptionID) ON SubCategory.ID = Options.SubCategoryID WHERE TypeOfShareID = 15 AND IssueDate <= #" & strDate & "# ORDER BY OptionID, DateFrom"
            Case "Warrant"
                strSQL = "SELECT OptionRatio.ID, OptionID, SubcategoryID, Name, IssueDate, OptionBalance, ConvStartDate, ConvEndDate, ConvFrom AS ConvertFrom FROM SubCategory INNER JOIN (Options INNER JOIN OptionRatio ON Options.ID = OptionRatio.OptionID) ON SubCategory.ID = Options.SubCategoryID WHERE TypeOfShareID = 16 AND IssueDate <= #" & strDate & "# ORDER BY OptionID, ConvStartDate"
            Case "WarrantExercisePrice"
                strSQL = "SELECT OptionExercisePrice.ID AS EID, OptionID AS EOID, SubcategoryId as ESID, Name AS ESName, IssueDate AS EDate, OptionBalance as EBalance, DateFrom, DateTo FROM SubCategory INNER JOIN (Options INNER JOIN OptionExercisePrice ON Options.ID = OptionExercisePrice.OptionID) ON SubCategory.ID = Options.SubCategoryID WHERE TypeOfShareID = 16 AND IssueDate <= #" & strDate & "# ORDER BY OptionID, DateFrom"
        End Select
        Return strSQL
    End Function


    ''' <summary>
    ''' DC builder for preference ratios. It adds twelve columns to objDataTable and copies the nine
    ''' query columns, ConvertFrom included. It then fills the previous and revised values from
    ''' GetBSRCellDCDataTable("prefshare", intID), which are keyed by action intID rather than by a
    ''' date. strDate only bounds which ratio records are listed.
    ''' </summary>
    Public Function revisedDCPreferenceTable(ByVal objDataTable As DataTable, _
        ByVal strDate As String, ByVal intID As Integer)
        Dim DT As DataTable
        Dim intCount As Integer
        Dim rowData As DataRow
        Dim BDataTable As DataTable

        Dim strSQL As String
        strSQL = reviseDCNotOrdSelectStatement("Preference", strDate)

        DT = dtblMain(strSQL)

        With objDataTable.Columns
            .Add("ID", System.Type.GetType("System.Int32"))
            .Add("PrefShareID", System.Type.GetType("System.Int32"))
            .Add("SubCategoryID", System.Type.GetType("System.Int32"))
            .Add("SName", System.Type.GetType("System.String"))
            .Add("IssueDate", System.Type.GetType("System.DateTime"))
            .Add("PrefShareBalance", System.Type.GetType("System.Int64"))
            .Add("ConvStartDate", System.Type.GetType("System.DateTime"))
            .Add("ConvEndDate", System.Type.GetType("System.DateTime"))
            ' ConvertTo and ReviseTo are String here, unlike the Decimal ConvertTo of
            ' revisePreferenceTable, because they receive the six-decimal text produced with N6
            ' below.
            .Add("ConvertFrom", System.Type.GetType("System.Int32"))
            .Add("ConvertTo", System.Type.GetType("System.String"))
            .Add("ReviseFrom", System.Type.GetType("System.Int32"))
            .Add("ReviseTo", System.Type.GetType("System.String"))
        End With

        If DT.Rows.Count > 0 Then

            For intCount = 0 To DT.Rows.Count - 1

                rowData = objDataTable.NewRow()
                rowData("ID") = DT.Rows(intCount)("ID")
                rowData("PrefShareID") = DT.Rows(intCount)("PrefShareID")
                rowData("SubCategoryID") = DT.Rows(intCount)("SubCategoryID")
                rowData("SName") = DT.Rows(intCount)("SName")
                rowData("IssueDate") = DT.Rows(intCount)("IssueDate")
                rowData("PrefShareBalance") = DT.Rows(intCount)("PrefShareBalance")
                rowData("ConvStartDate") = DT.Rows(intCount)("ConvStartDate")
                rowData("ConvEndDate") = DT.Rows(intCount)("ConvEndDate")
                rowData("ConvertFrom") = DT.Rows(intCount)("ConvertFrom")
                objDataTable.Rows.Add(rowData)
            Next
        End If


        BDataTable = GetBSRCellDCDataTable("prefshare", intID)
        If BDataTable.Rows.Count > 0 Then


            ' For row i with a matching ID, ConvertTo gets the saved PreviousConvTo, ReviseFrom
            ' gets the saved ConvertFrom and ReviseTo gets the saved ConvertTo, so each row shows
            ' the ratio before and after action intID. N6 gives six decimals: 0.5 becomes
            ' "0.500000" and 0.333333333 becomes "0.333333". Rows are paired by position, as in
            ' the other builders.
            For intCount = 0 To BDataTable.Rows.Count - 1

                'to check the datatable (from BSR) ID is equal with main datatable PrefShare ID
                If BDataTable.Rows(intCount)("ID") = objDataTable.Rows(intCount)("ID") Then

                    objDataTable.Rows(intCount)("ConvertTo") = CDbl(BDataTable.Rows(intCount)("PreviousConvTo")).ToString("N6")
                    objDataTable.Rows(intCount)("ReviseFrom") = BDataTable.Rows(intCount)("ConvertFrom")
                    objDataTable.Rows(intCount)("ReviseTo") = CDbl(BDataTable.Rows(intCount)("ConvertTo")).ToString("N6")

                End If

            Next

        End If
        Return objDataTable
    End Function

    ''' <summary>
    ''' Loads the preference ratios already saved for action intID from ShareRevisionPref into a new
    ''' table. It has the same six columns that PrefSubcategory creates, so saved rows and fresh
    ''' entry rows share one layout. cboindex is the row position, starting at 0.
    ''' </summary>
    Public Function revisedDCPrefTempTable(ByVal intID As Integer) As DataTable
        Dim strSQL As String
        Dim PrefTempDatatable As DataTable
        Dim OriginalDatatable As DataTable
        Dim rowData As DataRow

        strSQL = "SELECT PrefSubCatID, Name, PrefShareFrom, PrefShareTo FROM ShareRevisionPref INNER JOIN SubCategory ON ShareRevisionPref.PrefSubCatID = SubCategory.ID WHERE OrdShareID = " & intID
        OriginalDatatable = dtblMain(strSQL)
        PrefTempDatatable = New DataTable

        'adding the field in the preferencetemp table
        With PrefTempDatatable.Columns
            ' Columns added without a type are String columns, so a PrefShareFrom of 3 is stored
            ' as "3".
            .Add("cboindex")
            .Add("SubID")
            .Add("SubName")
            .Add("Rfrom")
            .Add("Rto")
            .Add("Re")
        End With

        Dim rowIndex As Integer

        'fill in the preference temp table with the past data
        For rowIndex = 0 To OriginalDatatable.Rows.Count - 1
            rowData = PrefTempDatatable.NewRow

            With rowData
                .Item("cboindex") = rowIndex
                .Item("SubID") = OriginalDatatable.Rows(rowIndex)("PrefSubCatID")
                .Item("SubName") = OriginalDatatable.Rows(rowIndex)("Name")
                .Item("Rfrom") = OriginalDatatable.Rows(rowIndex)("PrefShareFrom")
                .Item("Rto") = OriginalDatatable.Rows(rowIndex)("PrefShareTo")
                ' Re is 1 for rows loaded from saved data. PrefSubcategory writes 0 instead,
                ' together with empty ratios.
                .Item("Re") = 1
            End With

            PrefTempDatatable.Rows.Add(rowData)

        Next

        Return PrefTempDatatable
    End Function

    ''' <summary>
    ''' DC builder for loan stock. It uses Decimal balance and ratio-from columns, the query key
    ''' "loanStock", and saved values from GetBSRCellDCDataTable("loanstock", intID), mapped as in
    ''' revisedDCPreferenceTable.
    ''' </summary>
    Public Function revisedDCLoanStockTable(ByVal objDataTable As DataTable, _
        ByVal strDate As String, ByVal intID As Integer)
        Dim DT As DataTable
        Dim intCount As Integer
        Dim rowData As DataRow
        Dim BDataTable As DataTable

        Dim strSQL As String
        strSQL = reviseDCNotOrdSelectStatement("loanStock", strDate)

        DT = dtblMain(strSQL)

        With objDataTable.Columns
            .Add("ID", System.Type.GetType("System.Int32"))
            .Add("LoanStockID", System.Type.GetType("System.Int32"))
            .Add("SubCategoryID", System.Type.GetType("System.Int32"))
            .Add("Name", System.Type.GetType("System.String"))
            .Add("IssueDate", System.Type.GetType("System.DateTime"))
            .Add("LoanStockBalance", System.Type.GetType("System.Decimal"))
            .Add("ConvStartDate", System.Type.GetType("System.DateTime"))
            .Add("ConvEndDate", System.Type.GetType("System.DateTime"))
            .Add("ConvertFrom", System.Type.GetType("System.Decimal"))
            .Add("ConvertTo", System.Type.GetType("System.String"))
            .Add("ReviseFrom", System.Type.GetType("System.Decimal"))
            .Add("ReviseTo", System.Type.GetType("System.String"))
        End With

        If DT.Rows.Count > 0 Then

            For intCount = 0 To DT.Rows.Count - 1

                rowData = objDataTable.NewRow()
                rowData("ID") = DT.Rows(intCount)("ID")
                rowData("LoanStockID") = DT.Rows(intCount)("LoanStockID")
                rowData("SubCategoryID") = DT.Rows(intCount)("SubCategoryID")
                rowData("Name") = DT.Rows(intCount)("Name")
                rowData("IssueDate") = DT.Rows(intCount)("IssueDate")
                rowData("LoanStockBalance") = DT.Rows(intCount)("LoanStockBalance")
                rowData("ConvStartDate") = DT.Rows(intCount)("ConvStartDate")
                rowData("ConvEndDate") = DT.Rows(intCount)("ConvEndDate")
                rowData("ConvertFrom") = DT.Rows(intCount)("ConvertFrom")
                objDataTable.Rows.Add(rowData)
            Next
        End If

        BDataTable = GetBSRCellDCDataTable("loanstock", intID)
        If BDataTable.Rows.Count > 0 Then


            ' Same mapping: PreviousConvTo goes to ConvertTo, the saved ConvertFrom to ReviseFrom
            ' and the saved ConvertTo to ReviseTo, at six decimals. Rows are matched by
            ' LoanStockRatio ID at the same position.
            For intCount = 0 To BDataTable.Rows.Count - 1

                'to check the datatable (from BSR) ID is equal with main datatable ID
                If BDataTable.Rows(intCount)("ID") = objDataTable.Rows(intCount)("ID") Then
                    objDataTable.Rows(intCount)("ConvertTo") = CDbl(BDataTable.Rows(intCount)("PreviousConvTo")).ToString("N6")
                    objDataTable.Rows(intCount)("ReviseFrom") = BDataTable.Rows(intCount)("ConvertFrom")
                    objDataTable.Rows(intCount)("ReviseTo") = CDbl(BDataTable.Rows(intCount)("ConvertTo")).ToString("N6")

                End If

            Next

        End If
        Return objDataTable
    End Function

    ''' <summary>
    ''' Loads the loan stock ratios saved for action intID from ShareRevisonLS into the six-column
    ''' layout that LSSubcategory also builds, and marks each row with Re = 1.
    ''' </summary>
    Public Function revisedDCLSTempTable(ByVal intID As Integer) As DataTable
        Dim strSQL As String
        Dim LSTempDatatable As DataTable
        Dim OriginalDatatable As DataTable
        Dim rowData As DataRow

        strSQL = "SELECT LSSubCatID, Name, LSFrom, LSTo FROM ShareRevisonLS INNER JOIN SubCategory ON ShareRevisonLS.LSSubCatID = SubCategory.ID WHERE OrdShareID = " & intID
        OriginalDatatable = dtblMain(strSQL)
        LSTempDatatable = New DataTable

        'adding the field in the loan stock temp table
        With LSTempDatatable.Columns
            .Add("cboindex")
            .Add("SubID")
            .Add("SubName")
            .Add("Rfrom")
            .Add("Rto")
            .Add("Re")
        End With

        Dim rowIndex As Integer

        'fill in the loan stock temp table with the past data
        For rowIndex = 0 To OriginalDatatable.Rows.Count - 1
            rowData = LSTempDatatable.NewRow

            With rowData
                .Item("cboindex") = rowIndex
                .Item("SubID") = OriginalDatatable.Rows(rowIndex)("LSSubCatID")
                .Item("SubName") = OriginalDatatable.Rows(rowIndex)("Name")
                .Item("Rfrom") = OriginalDatatable.Rows(rowIndex)("LSFrom")
                .Item("Rto") = OriginalDatatable.Rows(rowIndex)("LSTo")
                .Item("Re") = 1
            End With

            LSTempDatatable.Rows.Add(rowData)

        Next

        Return LSTempDatatable
    End Function

    ''' <summary>
    ''' DC builder for options (TypeOfShareID 15). It follows the steps and mapping of
    ''' revisedDCPreferenceTable, with saved "optionratio" values for action intID.
    ''' </summary>
    Public Function revisedDCOptionTable(ByVal objDataTable As DataTable, _
        ByVal strDate As String, ByVal intID As Integer)
        Dim DT As DataTable
        Dim intCount As Integer
        Dim rowData As DataRow
        Dim BDataTable As DataTable

        Dim strSQL As String

        strSQL = reviseDCNotOrdSelectStatement("Options", strDate)
        DT = dtblMain(strSQL)

        With objDataTable.Columns
            .Add("ID", System.Type.GetType("System.Int32"))
            .Add("OptionID", System.Type.GetType("System.Int32"))
            .Add("SubcategoryID", System.Type.GetType("System.Int32"))
            .Add("Name", System.Type.GetType("System.String"))
            .Add("IssueDate", System.Type.GetType("System.DateTime"))
            .Add("OptionBalance", System.Type.GetType("System.Int64"))
            .Add("ConvStartDate", System.Type.GetType("System.DateTime"))
            .Add("ConvEndDate", System.Type.GetType("System.DateTime"))
            .Add("ConvertFrom", System.Type.GetType("System.Int32"))
            .Add("ConvertTo", System.Type.GetType("System.String"))
            .Add("ReviseFrom", System.Type.GetType("System.Int32"))
            .Add("ReviseTo", System.Type.GetType("System.String"))
        End With

        If DT.Rows.Count > 0 Then

            For intCount = 0 To DT.Rows.Count - 1

                rowData = objDataTable.NewRow()
                rowData("ID") = DT.Rows(intCount)("ID")
                rowData("OptionID") = DT.Rows(intCount)("OptionID")
                rowData("SubcategoryID") = DT.Rows(intCount)("SubcategoryID")
                rowData("Name") = DT.Rows(intCount)("Name")
                rowData("IssueDate") = DT.Rows(intCount)("IssueDate")
                rowData("OptionBalance") = DT.Rows(intCount)("OptionBalance")
                rowData("ConvStartDate") = DT.Rows(intCount)("ConvStartDate")
                rowData("ConvEndDate") = DT.Rows(intCount)("ConvEndDate")
                rowData("ConvertFrom") = DT.Rows(intCount)("ConvertFrom")

                objDataTable.Rows.Add(rowData)
            Next
        End If

        BDataTable = GetBSRCellDCDataTable("optionratio", intID)
        If BDataTable.Rows.Count > 0 Then

            ' Each saved row fills the option row at the same index only when both carry the same
            ' OptionRatio ID. The before and after ratios become six-decimal text.
            For intCount = 0 To BDataTable.Rows.Count - 1
                'to check the datatable (from BSR) ID is equal with main datatable ID
                If BDataTable.Rows(intCount)("ID") = objDataTable.Rows(intCount)("ID") Then

                    objDataTable.Rows(intCount)("ConvertTo") = CDbl(BDataTable.Rows(intCount)("PreviousConvTo")).ToString("N6")
                    objDataTable.Rows(intCount)("ReviseFrom") = BDataTable.Rows(intCount)("ConvertFrom")
                    objDataTable.Rows(intCount)("ReviseTo") = CDbl(BDataTable.Rows(intCount)("ConvertTo")).ToString("N6")

                End If
            Next
        End If
        Return objDataTable
    End Function

    ''' <summary>
    ''' Loads the option ratios saved for action intID from ShareRevisionOption into the ten-column
    ''' layout that Subcategory builds, including OptionID and the option's issue date.
    ''' RatioExcercise takes OptionsExecPrice and RatioMP takes OptionsMktPrice. Every row is marked
    ''' with Re = 1.
    ''' </summary>
    Public Function revisedDCOptionTempTable(ByVal intID As Integer) As DataTable
        Dim strSQL As String
        Dim optionTempDatatable As DataTable
        Dim OriginalDatatable As DataTable
        Dim rowData As DataRow

        strSQL = "SELECT OptionID, OptionsSubCatID, Name, OptionsIssueDate, OptionsFrom, OptionsTo, OptionsMktPrice, OptionsExecPrice FROM ShareRevisionOption INNER JOIN SubCategory ON ShareRevisionOption.OptionsSubCatID = SubCategory.ID WHERE OrdShareID = " & intID
        OriginalDatatable = dtblMain(strSQL)
        optionTempDatatable = New DataTable

        With optionTempDatatable.Columns
            .Add("cboindex")
            .Add("OptionID")
            .Add("SubID")
            .Add("SubName")
            .Add("IssueDate")
            .Add("Rfrom")
            .Add("Rto")
            .Add("RatioExcercise")
            .Add("RatioMP")
            .Add("Re")
        End With
        Dim rowIndex As Integer

        'fill in the option temp table with the past data
        For rowIndex = 0 To OriginalDatatable.Rows.Count - 1
            rowData = optionTempDatatable.NewRow

            With rowData
                .Item("cboindex") = rowIndex
                .Item("OptionID") = OriginalDatatable.Rows(rowIndex)("OptionID")
                .Item("SubID") = OriginalDatatable.Rows(rowIndex)("OptionsSubCatID")
                .Item("SubName") = OriginalDatatable.Rows(rowIndex)("Name")
                .Item("IssueDate") = OriginalDatatable.Rows(rowIndex)("OptionsIssueDate")
                .Item("Rfrom") = OriginalDatatable.Rows(rowIndex)("OptionsFrom")
                .Item("Rto") = OriginalDatatable.Rows(rowIndex)("OptionsTo")
                .Item("RatioExcercise") = OriginalDatatable.Rows(rowIndex)("OptionsExecPrice")
                .Item("RatioMP") = OriginalDatatable.Rows(rowIndex)("OptionsMktPrice")
                .Item("Re") = 1
            End With

            optionTempDatatable.Rows.Add(rowData)

        Next

        Return optionTempDatatable
    End Function

    ''' <summary>
    ''' DC builder for option exercise prices. It takes the E-prefixed rows from the DC
    ''' "OptionExercisePrice" query, then fills ConvertPrice and RevisePrice from the values saved
    ''' under "optionprice" for action intID.
    ''' </summary>
    Public Function revisedDCOptionExercisePriceTable(ByVal objDataTable As DataTable, _
    ByVal strDate As String, ByVal intID As Integer)
        Dim ProjDT As DataTable
        Dim intCount As Integer
        Dim rowData As DataRow
        Dim UDataTable As DataTable

        Dim strSQL As String = reviseDCNotOrdSelectStatement("OptionExercisePrice", strDate)
        ProjDT = dtblMain(strSQL)

        With objDataTable.Columns

            .Add("EID", System.Type.GetType("System.Int32"))
            .Add("EOID", System.Type.GetType("System.Int32"))
            .Add("ESID", System.Type.GetType("System.Int32"))
            .Add("ESName", System.Type.GetType("System.String"))
            .Add("EDate", System.Type.GetType("System.DateTime"))
            .Add("EBalance", System.Type.GetType("System.Int64"))
            .Add("DateFrom", System.Type.GetType("System.DateTime"))
            .Add("DateTo", System.Type.GetType("System.DateTime"))
            .Add("ConvertPrice", System.Type.GetType("System.String"))
            .Add("RevisePrice", System.Type.GetType("System.String"))

        End With

        With ProjDT
            If .Rows.Count > 0 Then
                For intCount = 0 To .Rows.Count - 1
                    rowData = objDataTable.NewRow()
                    rowData("EID") = .Rows(intCount)("EID")
                    rowData("EOID") = .Rows(intCount)("EOID")
                    rowData("ESID") = .Rows(intCount)("ESID")
                    rowData("ESName") = .Rows(intCount)("ESName")
                    rowData("EDate") = .Rows(intCount)("EDate")
                    rowData("EBalance") = .Rows(intCount)("EBalance")
                    rowData("DateFrom") = .Rows(intCount)("DateFrom")
                    rowData("DateTo") = .Rows(intCount)("DateTo")

                    objDataTable.Rows.Add(rowData)
                Next
            End If

        End With

        'to check whether have rows in the BSR (Past before) or not
        'if yes, then will retrieve the previous and the revised price from bsr
        UDataTable = GetBSRCellDCDataTable("optionprice", intID)
        If UDataTable.Rows.Count > 0 Then


            ' Rows are matched on EID at the same position. ConvertPrice takes the saved
            ' PreviousCPrice and RevisePrice the saved ConvertPrice, both as four-decimal text, so
            ' 1.2 becomes "1.2000".
            For intCount = 0 To UDataTable.Rows.Count - 1

                'to check the datatable (from BSR) ID is equal with main datatable ID
                If UDataTable.Rows(intCount)("ID") = objDataTable.Rows(intCount)("EID") Then

                    objDataTable.Rows(intCount)("ConvertPrice") = CDbl(UDataTable.Rows(intCount)("PreviousCPrice")).ToString("N4")
                    objDataTable.Rows(intCount)("RevisePrice") = CDbl(UDataTable.Rows(intCount)("ConvertPrice")).ToString("N4")

                End If

            Next

        End If

        Return objDataTable

    End Function


    ''' <summary>
    ''' DC builder for warrants (TypeOfShareID 16). It matches revisedDCOptionTable but reads the
    ''' saved "warrantratio" values.
    ''' </summary>
    Public Function revisedDCWarrantTable(ByVal objDataTable As DataTable, _
        ByVal strDate As String, ByVal intID As Integer)
        Dim DT As DataTable
        Dim intCount As Integer
        Dim rowData As DataRow
        Dim BDataTable As DataTable

        Dim strSQL As String
        strSQL = reviseDCNotOrdSelectStatement("Warrant", strDate)
        DT = dtblMain(strSQL)

        With objDataTable.Columns
            .Add("ID", System.Type.GetType("System.Int32"))
            .Add("OptionID", System.Type.GetType("System.Int32"))
            .Add("SubcategoryID", System.Type.GetType("System.Int32"))
            .Add("Name", System.Type.GetType("System.String"))
            .Add("IssueDate", System.Type.GetType("System.DateTime"))
            .Add("OptionBalance", System.Type.GetType("System.Int64"))
            .Add("ConvStartDate", System.Type.GetType("System.DateTime"))
            .Add("ConvEndDate", System.Type.GetType("System.DateTime"))
            .Add("ConvertFrom", System.Type.GetType("System.Int32"))
            .Add("ConvertTo", System.Type.GetType("System.String"))
            .Add("ReviseFrom", System.Type.GetType("System.Int32"))
            .Add("ReviseTo", System.Type.GetType("System.String"))
        End With

        If DT.Rows.Count > 0 Then

            For intCount = 0 To DT.Rows.Count - 1

                rowData = objDataTable.NewRow()
                rowData("ID") = DT.Rows(intCount)("ID")
                rowData("OptionID") = DT.Rows(intCount)("OptionID")
                rowData("SubcategoryID") = DT.Rows(intCount)("SubcategoryID")
                rowData("Name") = DT.Rows(intCount)("Name")
                rowData("IssueDate") = DT.Rows(intCount)("IssueDate")
                rowData("OptionBalance") = DT.Rows(intCount)("OptionBalance")
                rowData("ConvStartDate") = DT.Rows(intCount)("ConvStartDate")
                rowData("ConvEndDate") = DT.Rows(intCount)("ConvEndDate")
                rowData("ConvertFrom") = DT.Rows(intCount)("ConvertFrom")
                objDataTable.Rows.Add(rowData)
            Next
        End If

        BDataTable = GetBSRCellDCDataTable("warrantratio", intID)
        If BDataTable.Rows.Count > 0 Then

            ' Same before-and-after mapping as for options: PreviousConvTo goes to ConvertTo and
            ' the saved pair goes to ReviseFrom and ReviseTo. It applies only where the IDs at the
            ' same index agree.
            For intCount = 0 To BDataTable.Rows.Count - 1
                'to check the datatable (from BSR) ID is equal with main datatable ID
                If BDataTable.Rows(intCount)("ID") = objDataTable.Rows(intCount)("ID") Then

                    objDataTable.Rows(intCount)("ConvertTo") = CDbl(BDataTable.Rows(intCount)("PreviousConvTo")).ToString("N6")
                    objDataTable.Rows(intCount)("ReviseFrom") = BDataTable.Rows(intCount)("ConvertFrom")
                    objDataTable.Rows(intCount)("ReviseTo") = CDbl(BDataTable.Rows(intCount)("ConvertTo")).ToString("N6")

                End If
            Next
        End If
        Return objDataTable
    End Function

    ''' <summary>
    ''' Loads the warrant ratios saved for action intID from ShareRevisionWarrant into the
    ''' eight-column layout WarrantSubcategory builds. Unlike the option temp table, it has no
    ''' OptionID or IssueDate column.
    ''' </summary>
    Public Function revisedDCWarrantTempTable(ByVal intID As Integer) As DataTable
        Dim strSQL As String
        Dim opDataTable As DataTable
        Dim OriginalDatatable As DataTable
        Dim rowData As DataRow

        strSQL = "SELECT WarrantSubCatID, Name, WarrantFrom, WarrantTo, WarrantMktPrice, WarrantExecPrice FROM ShareRevisionWarrant INNER JOIN SubCategory ON ShareRevisionWarrant.WarrantSubCatID = SubCategory.ID WHERE OrdShareID = " & intID
        OriginalDatatable = dtblMain(strSQL)
        opDataTable = New DataTable

        With opDataTable.Columns
            .Add("cboindex")
            .Add("SubID")
            .Add("SubName")
            .Add("Rfrom")
            .Add("Rto")
            .Add("RatioExcercise")
            .Add("RatioMP")
            .Add("Re")
        End With

        Dim rowIndex As Integer

        'fill in the warrant temp table with the past data
        For rowIndex = 0 To OriginalDatatable.Rows.Count - 1
            rowData = opDataTable.NewRow

            With rowData
                .Item("cboindex") = rowIndex
                .Item("SubID") = OriginalDatatable.Rows(rowIndex)("WarrantSubCatID")
                .Item("SubName") = OriginalDatatable.Rows(rowIndex)("Name")
                .Item("Rfrom") = OriginalDatatable.Rows(rowIndex)("WarrantFrom")
                .Item("Rto") = OriginalDatatable.Rows(rowIndex)("WarrantTo")
                .Item("RatioExcercise") = OriginalDatatable.Rows(rowIndex)("WarrantExecPrice")
                .Item("RatioMP") = OriginalDatatable.Rows(rowIndex)("WarrantMktPrice")
                .Item("Re") = 1
            End With

            opDataTable.Rows.Add(rowData)

        Next

        Return opDataTable
    End Function

    ''' <summary>
    ''' DC builder for warrant exercise prices. It mirrors revisedDCOptionExercisePriceTable, using
    ''' the saved "warrantprice" values.
    ''' </summary>
    Public Function revisedDCWarrantExercisePriceTable(ByVal objDataTable As DataTable, _
    ByVal strDate As String, ByVal intID As Integer)
        Dim ProjDT As DataTable
        Dim intCount As Integer
        Dim rowData As DataRow
        Dim UDataTable As DataTable

        Dim strSQL As String = reviseDCNotOrdSelectStatement("WarrantExercisePrice", strDate)
        ProjDT = dtblMain(strSQL)

        With objDataTable.Columns

            .Add("EID", System.Type.GetType("System.Int32"))
            .Add("EOID", System.Type.GetType("System.Int32"))
            .Add("ESID", System.Type.GetType("System.Int32"))
            .Add("ESName", System.Type.GetType("System.String"))
            .Add("EDate", System.Type.GetType("System.DateTime"))
            .Add("EBalance", System.Type.GetType("System.Int64"))
            .Add("DateFrom", System.Type.GetType("System.DateTime"))
            .Add("DateTo", System.Type.GetType("System.DateTime"))
            .Add("ConvertPrice", System.Type.GetType("System.String"))
            .Add("RevisePrice", System.Type.GetType("System.String"))

        End With

        With ProjDT
            If .Rows.Count > 0 Then
                For intCount = 0 To .Rows.Count - 1
                    rowData = objDataTable.NewRow()
                    rowData("EID") = .Rows(intCount)("EID")
                    rowData("EOID") = .Rows(intCount)("EOID")
                    rowData("ESID") = .Rows(intCount)("ESID")
                    rowData("ESName") = .Rows(intCount)("ESName")
                    rowData("EDate") = .Rows(intCount)("EDate")
                    rowData("EBalance") = .Rows(intCount)("EBalance")
                    rowData("DateFrom") = .Rows(intCount)("DateFrom")
                    rowData("DateTo") = .Rows(intCount)("DateTo")

                    objDataTable.Rows.Add(rowData)
                Next
            End If

        End With

        'to check whether have rows in the BSR (Past before) or not
        'if yes, then will retrieve the previous and the revised price from bsr
        UDataTable = GetBSRCellDCDataTable("warrantprice", intID)
        If UDataTable.Rows.Count > 0 Then


            ' Here the previous price is read from a column named PreviousConvPrice, while the
            ' option version reads PreviousCPrice. Each name must match the column
            ' GetBSRCellDCDataTable returns for its kind.
            For intCount = 0 To UDataTable.Rows.Count - 1

                'to check the datatable (from BSR) ID is equal with main datatable ID
                If UDataTable.Rows(intCount)("ID") = objDataTable.Rows(intCount)("EID") Then

                    objDataTable.Rows(intCount)("ConvertPrice") = CDbl(UDataTable.Rows(intCount)("PreviousConvPrice")).ToString("N4")
                    objDataTable.Rows(intCount)("RevisePrice") = CDbl(UDataTable.Rows(intCount)("ConvertPrice")).ToString("N4")
                End If
            Next
        End If
        Return objDataTable

    End Function

    ''' <summary>
    ''' Runs one of three query shapes over actions dated on or after strDate and returns the
    ''' resulting table. With blnIsRevised False it only counts. Otherwise it lists IDs, can leave
    ''' out action intID of type intType, and adds conversion transactions when blnSelectConversion
    ''' is True.
    ''' </summary>
    Public Function CountRevised(ByVal blnIsRevised As Boolean, _
        ByVal blnTakeOutID As Boolean, ByVal strDate As String, _
        ByVal blnSelectConversion As Boolean, Optional ByVal intType As Int16 = 0, _
        Optional ByVal intID As Integer = 0) As DataTable
        Dim strSQL As String = ""

        If blnIsRevised = False Then
            ' Count mode returns four rows, for types 2, 4, 5 and 8 in that order, each named in
            ' Type. COUNT gives 0 for a type with no actions, so a type with no actions still has
            ' its row.
            strSQL = "SELECT COUNT(ID) AS CountNo, 'Bonus Issue' AS Type FROM OrdShare WHERE TypeOfShareID = 2 AND IssueDate >= #" & strDate & "# " & _
            "UNION ALL SELECT COUNT(ID) AS CountNo, 'Share Split' AS Type FROM OrdShare WHERE TypeOfShareID = 4 AND IssueDate >= #" & strDate & "# " & _
            "UNION ALL SELECT COUNT(ID) AS CountNo, 'Reverse Share Split' AS Type FROM OrdShare WHERE TypeOfShareID = 5 AND IssueDate >= #" & strDate & "# " & _
            "UNION ALL SELECT COUNT(ID) AS CountNo, 'Right Issue' AS Type FROM OrdShare WHERE TypeOfShareID = 8 AND IssueDate >= #" & strDate & "#"
        Else
            ' With blnTakeOutID False every action of the four types is listed, intID included,
            ' each with ID, a Type label, TypeOfShareID and IssueDate.
            If blnTakeOutID = False Then

                'if not dc then take out from which select
                strSQL = "SELECT ID, 'Bonus Issue' AS Type, TypeOfShareID, IssueDate FROM OrdShare WHERE TypeOfShareID = 2 AND IssueDate >= #" & strDate & "# " & _
                "UNION ALL SELECT ID, 'Share Split' AS Type, TypeOfShareID, IssueDate FROM OrdShare WHERE TypeOfShareID = 4 AND IssueDate >= #" & strDate & "# " & _
                "UNION ALL SELECT ID, 'Reverse Share Split' AS Type, TypeOfShareID, IssueDate FROM OrdShare WHERE TypeOfShareID = 5 AND IssueDate >= #" & strDate & "# " & _
                "UNION ALL SELECT ID, 'Right Issue' AS Type, TypeOfShareID, IssueDate FROM OrdShare WHERE TypeOfShareID = 8 AND IssueDate >= #" & strDate & "#"
                ' Conversions are aliased into the same four columns, with TransDate renamed
                ' IssueDate so the shared ORDER BY applies. Option transactions of types 13 and 14
                ' come from two selects with the same 'Conversion of Option' label; option
                ' transactions of other types are not included.
                If blnSelectConversion = True Then
                    strSQL = strSQL & " UNION ALL SELECT ID, 'Conversion of Preference Share' AS Type,TypeOfShareID, TransDate AS IssueDate  FROM PrefTrans WHERE TransDate >= #" & strDate & "# " & _
                    "UNION ALL SELECT ID, 'Conversion of Loan Stock' AS Type, TypeOfShareID, TransDate AS IssueDate FROM LoanStockTrans WHERE TransDate >= #" & strDate & "# " & _
                    "UNION ALL SELECT ID, 'Conversion of Option' AS Type, TypeOfShareID, TransDate AS IssueDate FROM OptionTrans WHERE TransDate >= #" & strDate & "# AND TypeOfShareID = 13 " & _
                    "UNION ALL SELECT ID, 'Conversion of Option' AS Type, TypeOfShareID, TransDate AS IssueDate FROM OptionTrans WHERE TransDate >= #" & strDate & "# AND TypeOfShareID = 14"
                End If
            Else

                ' Take-out mode builds the same four selects through CountRevisedSub and passes
                ' True only for intType, so only that select excludes action intID. For example,
                ' intType 4 with intID 12 lists every share split except ID 12, plus all bonus
                ' issues, reverse splits and right issues.
                Select Case intType
                    Case Is = CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID
                        strSQL = CountRevisedSub(True, strDate, CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID, intID) & " UNION ALL " & CountRevisedSub(False, strDate, 4) & " UNION ALL " & CountRevisedSub(False, strDate, 5) & " UNION ALL " & CountRevisedSub(False, strDate, 8)
                    Case Is = 4
                        strSQL = CountRevisedSub(False, strDate, CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID) & " UNION ALL " & CountRevisedSub(True, strDate, 4, intID) & " UNION ALL " & CountRevisedSub(False, strDate, 5) & " UNION ALL " & CountRevisedSub(False, strDate, 8)
                    Case Is = 5
                        strSQL = CountRevisedSub(False, strDate, CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID) & " UNION ALL " & CountRevisedSub(False, strDate, 4) & " UNION ALL " & CountRevisedSub(True, strDate, 5, intID) & " UNION ALL " & CountRevisedSub(False, strDate, 8)
                    Case Is = 8
                        strSQL = CountRevisedSub(False, strDate, CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID) & " UNION ALL " & CountRevisedSub(False, strDate, 4) & " UNION ALL " & CountRevisedSub(False, strDate, 5) & " UNION ALL " & CountRevisedSub(True, strDate, 8, intID)
                End Select

                If blnSelectConversion = True Then
                    strSQL = strSQL & " UNION ALL SELECT ID, 'Conversion of Preference Share' AS Type,TypeOfShareID, TransDate AS IssueDate  FROM PrefTrans WHERE TransDate >= #" & strDate & "# " & _
                    "UNION ALL SELECT ID, 'Conversion of Loan Stock' AS Type, TypeOfShareID, TransDate AS IssueDate FROM LoanStockTrans WHERE TransDate >= #" & strDate & "# " & _
                    "UNION ALL SELECT ID, 'Conversion of Option' AS Type, TypeOfShareID, TransDate AS IssueDate FROM OptionTrans WHERE TransDate >= #" & strDate & "# AND TypeOfShareID = 13 " & _
                    "UNION ALL SELECT ID, 'Conversion of Option' AS Type, TypeOfShareID, TransDate AS IssueDate FROM OptionTrans WHERE TransDate >= #" & strDate & "# AND TypeOfShareID = 14"
                End If
            End If
            ' The ORDER BY applies to the whole UNION ALL: newest IssueDate first, and among rows
            ' on the same date, the higher ID first.
            strSQL = strSQL & " ORDER BY IssueDate DESC, ID DESC"
        End If
        Return dtblMain(strSQL)
    End Function

    ''' <summary>
    ''' Returns one select for a single action type, and with bln True appends ID &lt;&gt; intID to
    ''' exclude that action. Its Type labels and four columns match those CountRevised writes
    ''' inline, so the pieces can be joined with UNION ALL. Any other intType returns an empty
    ''' string.
    ''' </summary>
    Private Function CountRevisedSub(ByVal bln As Boolean, ByVal strDate As String, _
    ByVal intType As Int16, Optional ByVal intID As Integer = 0) As String
        Dim strSQL As String = ""


        If bln = False Then
            Select Case intType
                Case Is = CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID
                    strSQL = "SELECT ID, 'Bonus Issue' AS Type, TypeOfShareID, IssueDate FROM OrdShare WHERE TypeOfShareID = 2 AND IssueDate >= #" & strDate & "#"
                Case Is = 4
                    strSQL = "SELECT ID, 'Share Split' AS Type, TypeOfShareID, IssueDate FROM OrdShare WHERE TypeOfShareID = 4 AND IssueDate >= #" & strDate & "#"
                Case Is = 5
                    strSQL = "SELECT ID, 'Reverse Share Split' AS Type, TypeOfShareID, IssueDate FROM OrdShare WHERE TypeOfShareID = 5 AND IssueDate >= #" & strDate & "#"
                Case Is = 8
                    strSQL = "SELECT ID, 'Right Issue' AS Type, TypeOfShareID, IssueDate FROM OrdShare WHERE TypeOfShareID = 8 AND IssueDate >= #" & strDate & "#"
            End Select
        Else

            Select Case intType
                Case Is = CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID
                    strSQL = "SELECT ID, 'Bonus Issue' AS Type, TypeOfShareID, IssueDate FROM OrdShare WHERE TypeOfShareID = 2 AND IssueDate >= #" & strDate & "# AND ID <> " & intID
                Case Is = 4
                    strSQL = "SELECT ID, 'Share Split' AS Type, TypeOfShareID, IssueDate FROM OrdShare WHERE TypeOfShareID = 4 AND IssueDate >= #" & strDate & "# AND ID <> " & intID
                Case Is = 5
                    strSQL = "SELECT ID, 'Reverse Share Split' AS Type, TypeOfShareID, IssueDate FROM OrdShare WHERE TypeOfShareID = 5 AND IssueDate >= #" & strDate & "# AND ID <> " & intID
                Case Is = 8
                    strSQL = "SELECT ID, 'Right Issue' AS Type, TypeOfShareID, IssueDate FROM OrdShare WHERE TypeOfShareID = 8 AND IssueDate >= #" & strDate & "# AND ID <> " & intID
            End Select

        End If
        Return strSQL
    End Function

    ''' <summary>
    ''' Counts actions dated on or after strDate and returns three strings. Index 0 is the grand
    ''' total, index 1 the ordinary-share action count for types 2, 4, 5 and 8, and index 2 the sum
    ''' of the conversion counts.
    ''' </summary>
    Public Function SumForRevised(ByVal strDate As String, ByVal blnTakeOut As Boolean, _
        Optional ByVal intID As Integer = 0) As String()

        Dim strSQL As String = ""
        Dim DT As DataTable
        ' ArrayString(2) declares three elements, indexes 0 to 2, each starting as Nothing.
        Dim ArrayString(2) As String

        If blnTakeOut = False Then
            strSQL = "SELECT COUNT(ID) AS CountNo FROM OrdShare WHERE TypeOfShareID IN(2,4,5,8) AND IssueDate >= #" & strDate & "# " & _
            "UNION ALL SELECT COUNT(ID) AS CountNo FROM PrefTrans WHERE TransDate >= #" & strDate & "# " & _
            "UNION ALL SELECT COUNT(ID) AS CountNo FROM LoanStockTrans WHERE TransDate >= #" & strDate & "# " & _
            "UNION ALL SELECT COUNT(ID) AS CountNo FROM OptionTrans WHERE TransDate >= #" & strDate & "# AND TypeOfShareID = 13 " & _
            "UNION ALL SELECT COUNT(ID) AS CountNo FROM OptionTrans WHERE TransDate >= #" & strDate & "# AND TypeOfShareID = 14"
        Else
            ' In take-out mode action intID is left out of the OrdShare count only; the four
            ' conversion counts are the same in both branches.
            strSQL = "SELECT COUNT(ID) AS CountNo FROM OrdShare WHERE TypeOfShareID IN(2,4,5,8) AND IssueDate >= #" & strDate & "# AND ID <> " & intID & " " & _
            "UNION ALL SELECT COUNT(ID) AS CountNo FROM PrefTrans WHERE TransDate >= #" & strDate & "# " & _
            "UNION ALL SELECT COUNT(ID) AS CountNo FROM LoanStockTrans WHERE TransDate >= #" & strDate & "# " & _
            "UNION ALL SELECT COUNT(ID) AS CountNo FROM OptionTrans WHERE TransDate >= #" & strDate & "# AND TypeOfShareID = 13 " & _
            "UNION ALL SELECT COUNT(ID) AS CountNo FROM OptionTrans WHERE TransDate >= #" & strDate & "# AND TypeOfShareID = 14"
        End If

        DT = dtblMain(strSQL)

        With DT
            ' Row 0 is taken as the OrdShare count and the remaining rows as conversion counts.
            ' For example, counts 3, 1, 0, 2, 1 give ArrayString(0) = "7", ArrayString(1) = "3"
            ' and ArrayString(2) = "4". CInt(Nothing) is 0, so the total starts from zero, and
            ' each sum is stored back as text.
            For intCount As Int16 = 0 To .Rows.Count - 1
                ArrayString(0) = CInt(ArrayString(0)) + .Rows(intCount)("CountNo")
                If intCount = 0 Then
                    ArrayString(1) = .Rows(intCount)("CountNo")
                Else
                    ArrayString(2) += .Rows(intCount)("CountNo")
                End If
            Next
        End With

        Return ArrayString
    End Function

    ''' <summary>
    ''' Rebuilds PreferenceTempDataTable as the six-column entry table, with one blank ratio row per
    ''' subcategory found in PreferenceDataTable. The source must have SubcategoryID and SName
    ''' columns, such as revisePreferenceTable produces. Any rows and columns the temp table already
    ''' had are discarded first.
    ''' </summary>
    Public Sub PrefSubcategory(ByVal PreferenceTempDataTable As DataTable, _
    ByVal PreferenceDataTable As DataTable)

        Dim intCount As Integer
        Dim dtable As DataTable
        Dim ddataColumn As DataColumn
        Dim dataColumn As DataColumn
        Dim sid As String
        Dim rowData, cboRow As DataRow

        'clearing datatable and datacolumn before fill in the data
        With PreferenceTempDataTable
            .Columns.Clear()
            .Rows.Clear()
        End With

        With PreferenceTempDataTable.Columns
            .Add("cboindex")
            .Add("SubID")
            .Add("SubName")
            .Add("Rfrom")
            .Add("Rto")
            .Add("Re")
        End With

        dtable = New DataTable
        dataColumn = New DataColumn("SubcategoryID", GetType(System.Int32))
        dtable.Columns.Add(dataColumn)
        ddataColumn = New DataColumn("SName", GetType(System.String))
        dtable.Columns.Add(ddataColumn)

        ' Only consecutive repeats are collapsed, because sid holds the last subcategory added.
        ' Subcategories 4, 4, 7, 4 in that order give three rows: 4, 7 and 4. The preference
        ' queries sort by PrefShareID rather than by subcategory, so the input order decides the
        ' result. An empty input leaves the entry table with columns but no rows.
        With PreferenceDataTable
            sid = ""
            For intCount = 0 To .Rows.Count - 1
                rowData = dtable.NewRow()
                If intCount = 0 Then
                    sid = .Rows(intCount)("SubcategoryID")
                    rowData("SubcategoryID") = .Rows(intCount)("SubcategoryID")
                    rowData("SName") = .Rows(intCount)("SName")
                    dtable.Rows.Add(rowData)
                Else
                    If .Rows(intCount)("SubcategoryID") <> sid Then
                        rowData("SubcategoryID") = .Rows(intCount)("SubcategoryID")
                        rowData("SName") = .Rows(intCount)("SName")
                        dtable.Rows.Add(rowData)
                        sid = .Rows(intCount)("SubcategoryID")
                    End If
                End If
            Next
        End With

        ' Each entry row gets cboindex equal to its position, empty Rfrom and Rto, and Re = 0.
        ' revisedDCPrefTempTable uses Re = 1 for its saved ratios.
        With dtable
            For intCount = 0 To .Rows.Count - 1
                cboRow = PreferenceTempDataTable.NewRow()
                With cboRow
                    .Item("cboindex") = intCount
                    .Item("SubID") = dtable.Rows(intCount)("SubcategoryID")
                    .Item("SubName") = dtable.Rows(intCount)("SName")
                    .Item("Rfrom") = ""
                    .Item("Rto") = ""
                    .Item("Re") = 0
                End With
                PreferenceTempDataTable.Rows.Add(cboRow)
            Next
        End With

    End Sub

    ''' <summary>
    ''' Loan stock counterpart of PrefSubcategory, with the same consecutive-run collapsing. The
    ''' subcategory name comes from the source's Name column, as reviseLoanStockTable names it, and
    ''' is stored as SName in the intermediate table.
    ''' </summary>
    Public Sub LSSubcategory(ByVal LoanStockTempDataTable As DataTable, _
        ByVal loanStockDataTable As DataTable)

        Dim intCount As Integer
        Dim dtable As DataTable
        Dim ddataColumn As DataColumn
        Dim dataColumn As DataColumn
        Dim sid As String
        Dim rowData, cboRow As DataRow

        'clearing datatable and datacolumn before fill in the data
        With LoanStockTempDataTable
            .Columns.Clear()
            .Rows.Clear()
        End With

        With LoanStockTempDataTable.Columns
            .Add("cboindex")
            .Add("SubID")
            .Add("SubName")
            .Add("Rfrom")
            .Add("Rto")
            .Add("Re")
        End With

        dtable = New DataTable
        dataColumn = New DataColumn("SubcategoryID", GetType(System.Int32))
        dtable.Columns.Add(dataColumn)
        ddataColumn = New DataColumn("SName", GetType(System.String))
        dtable.Columns.Add(ddataColumn)

        With loanStockDataTable
            sid = ""
            For intCount = 0 To .Rows.Count - 1
                rowData = dtable.NewRow()
                If intCount = 0 Then
                    sid = .Rows(intCount)("SubcategoryID")
                    rowData("SubcategoryID") = .Rows(intCount)("SubcategoryID")
                    rowData("SName") = .Rows(intCount)("Name")
                    dtable.Rows.Add(rowData)
                Else
                    If .Rows(intCount)("SubcategoryID") <> sid Then
                        rowData("SubcategoryID") = .Rows(intCount)("SubcategoryID")
                        rowData("SName") = .Rows(intCount)("Name")
                        dtable.Rows.Add(rowData)
                        sid = .Rows(intCount)("SubcategoryID")
                    End If
                End If
            Next
        End With

        With dtable
            For intCount = 0 To .Rows.Count - 1
                cboRow = LoanStockTempDataTable.NewRow()
                With cboRow
                    .Item("cboindex") = intCount
                    .Item("SubID") = dtable.Rows(intCount)("SubcategoryID")
                    .Item("SubName") = dtable.Rows(intCount)("SName")
                    .Item("Rfrom") = ""
                    .Item("Rto") = ""
                    .Item("Re") = 0
                End With
                LoanStockTempDataTable.Rows.Add(cboRow)
            Next
        End With

    End Sub

    ''' <summary>
    ''' Builds the ten-column option entry table from OptionDataTable, with one blank row per run of
    ''' the same OptionID rather than per subcategory. Each row carries the option's ID,
    ''' subcategory, name and issue date. The rows and columns the table already had are removed
    ''' first.
    ''' </summary>
    Public Sub Subcategory(ByVal OptionTempRatioDataTable As DataTable, _
        ByVal OptionDataTable As DataTable)

        Dim intCount As Integer
        Dim dcolumn As DataColumn
        Dim dtable As DataTable
        Dim ddataColumn, idataColumn As DataColumn
        Dim sid As String
        Dim rowData, cboRow As DataRow

        With OptionTempRatioDataTable
            .Rows.Clear()
            .Columns.Clear()
        End With

        'adding the field in the optiontemp table
        With OptionTempRatioDataTable.Columns
            .Add("cboindex")
            .Add("OptionID")
            .Add("SubID")
            .Add("SubName")
            .Add("IssueDate")
            .Add("Rfrom")
            .Add("Rto")
            .Add("RatioExcercise")
            .Add("RatioMP")
            .Add("Re")
        End With

        'create a temporary datatable
        dtable = New DataTable
        'add column to the temp datatable
        idataColumn = New DataColumn("OptionID", GetType(System.Int32))
        dtable.Columns.Add(idataColumn)
        ddataColumn = New DataColumn("SubcategoryID", GetType(System.Int32))
        dtable.Columns.Add(ddataColumn)
        dcolumn = New DataColumn("SName", GetType(System.String))
        dtable.Columns.Add(dcolumn)
        dcolumn = New DataColumn("IssueDate", GetType(System.DateTime))
        dtable.Columns.Add(dcolumn)

        ' Grouping uses OptionID, so two options in one subcategory get two entry rows.
        ' Consecutive ratio periods of one option collapse into one row: OptionIDs 3, 3, 5 give
        ' rows for 3 and 5.
        With OptionDataTable
            sid = ""
            'fill in the temp datatable
            For intCount = 0 To .Rows.Count - 1
                rowData = dtable.NewRow()
                If intCount = 0 Then
                    sid = .Rows(intCount)("OptionID")
                    rowData("OptionID") = .Rows(intCount)("OptionID")
                    rowData("SubcategoryID") = .Rows(intCount)("SubcategoryID")
                    rowData("SName") = .Rows(intCount)("Name")
                    ' The issue date is formatted with strDateFormat and then assigned to the
                    ' DateTime IssueDate column. The formatted text must therefore be parseable as
                    ' a date, or the assignment fails.
                    rowData("IssueDate") = Format(CDate(.Rows(intCount)("IssueDate")), strDateFormat)
                    dtable.Rows.Add(rowData)
                Else
                    If .Rows(intCount)("OptionID") <> sid Then
                        rowData("OptionID") = .Rows(intCount)("OptionID")
                        rowData("SubcategoryID") = .Rows(intCount)("SubcategoryID")
                        rowData("SName") = .Rows(intCount)("Name")
                        rowData("IssueDate") = Format(CDate(.Rows(intCount)("IssueDate")), strDateFormat)
                        dtable.Rows.Add(rowData)
                        sid = .Rows(intCount)("OptionID")
                    End If
                End If
            Next
        End With

        'filling in the optiontempratio field and data
        With dtable
            For intCount = 0 To .Rows.Count - 1
                cboRow = OptionTempRatioDataTable.NewRow()
                With cboRow
                    .Item("cboindex") = intCount
                    .Item("OptionID") = dtable.Rows(intCount)("OptionID")
                    .Item("SubID") = dtable.Rows(intCount)("SubcategoryID")
                    .Item("SubName") = dtable.Rows(intCount)("SName")
                    .Item("IssueDate") = dtable.Rows(intCount)("IssueDate")
                    .Item("Rfrom") = ""
                    .Item("Rto") = ""
                    .Item("RatioExcercise") = ""
                    .Item("RatioMP") = ""
                    .Item("Re") = 0
                End With
                OptionTempRatioDataTable.Rows.Add(cboRow)
            Next
        End With

    End Sub


    ''' <summary>
    ''' Warrant counterpart of PrefSubcategory. It builds eight entry columns, including empty
    ''' RatioExcercise and RatioMP, with one blank row per run of the same SubcategoryID and the
    ''' name read from the Name column of WarrantDataTable.
    ''' </summary>
    Public Sub WarrantSubcategory(ByVal warrantTempRatioDataTable As DataTable, _
    ByVal WarrantDataTable As DataTable)
        Dim intCount As Integer
        Dim dtable As DataTable
        Dim dataColumn As DataColumn
        Dim ddataColumn As DataColumn
        Dim sid As String
        Dim rowData, cboRow As DataRow

        With warrantTempRatioDataTable
            .Rows.Clear()
            .Columns.Clear()
        End With

        'adding the field in the warranttemp table
        With warrantTempRatioDataTable.Columns
            .Add("cboindex")
            .Add("SubID")
            .Add("SubName")
            .Add("Rfrom")
            .Add("Rto")
            .Add("RatioExcercise")
            .Add("RatioMP")
            .Add("Re")
        End With

        'create a temporary datatable
        dtable = New DataTable
        'add column to the temp datatable
        ddataColumn = New DataColumn("SubcategoryID", GetType(System.Int32))
        dtable.Columns.Add(ddataColumn)
        dataColumn = New DataColumn("SName", GetType(System.String))
        dtable.Columns.Add(dataColumn)

        With WarrantDataTable
            sid = ""
            'fill in the temp datatable
            For intCount = 0 To .Rows.Count - 1
                rowData = dtable.NewRow()
                If intCount = 0 Then
                    sid = .Rows(intCount)("SubcategoryID")
                    rowData("SubcategoryID") = .Rows(intCount)("SubcategoryID")
                    rowData("SName") = .Rows(intCount)("Name")
                    dtable.Rows.Add(rowData)
                Else
                    If .Rows(intCount)("SubcategoryID") <> sid Then
                        rowData("SubcategoryID") = .Rows(intCount)("SubcategoryID")
                        rowData("SName") = .Rows(intCount)("Name")
                        dtable.Rows.Add(rowData)
                        sid = .Rows(intCount)("SubcategoryID")
                    End If
                End If
            Next
        End With

        'filling in the warranttempratio field and data
        With dtable
            For intCount = 0 To .Rows.Count - 1
                cboRow = warrantTempRatioDataTable.NewRow()
                With cboRow
                    .Item("cboindex") = intCount
                    .Item("SubID") = dtable.Rows(intCount)("SubcategoryID")
                    .Item("SubName") = dtable.Rows(intCount)("SName")
                    .Item("Rfrom") = ""
                    .Item("Rto") = ""
                    .Item("RatioExcercise") = ""
                    .Item("RatioMP") = ""
                    .Item("Re") = 0
                End With
                warrantTempRatioDataTable.Rows.Add(cboRow)
            Next
        End With

    End Sub

    ''' <summary>
    ''' Runs the allocation check when tab 1, 2, 3 or 4 is selected; tab 0 and any index above 4
    ''' pass without a check. Every branch makes the same call.
    ''' </summary>
    Public Sub revisedDetailTabClick(ByVal objTab As TabControl, ByVal intCount As Integer, _
    ByVal strRatioFrom As String, ByVal strRatioTo As String, ByVal strBtnLoad As String)

        If objTab.SelectedIndex = 1 Then

            revisedDetailTabClickSub(objTab, intCount, strRatioFrom, strRatioTo, strBtnLoad)

        ElseIf objTab.SelectedIndex = 2 Then
            revisedDetailTabClickSub(objTab, intCount, strRatioFrom, strRatioTo, strBtnLoad)

        ElseIf objTab.SelectedIndex = 3 Then
            revisedDetailTabClickSub(objTab, intCount, strRatioFrom, strRatioTo, strBtnLoad)

        ElseIf objTab.SelectedIndex = 4 Then
            revisedDetailTabClickSub(objTab, intCount, strRatioFrom, strRatioTo, strBtnLoad)

        End If

    End Sub

    Private Sub revisedDetailTabClickSub(ByVal objTab As TabControl, ByVal intCount As Integer, _
    ByVal strRatioFrom As String, ByVal strRatioTo As String, ByVal strBtnLoad As String)
        Dim strMsg As String

        ' When intCount is 0 the selected tab is rejected and SelectedIndex is reset to 0. The
        ' message is strClsErrorMsgOrdAllocate(strBtnLoad) when both ratio strings are filled and
        ' strClsErrorMsgDefineRatio when either is empty. Any other intCount leaves the selected
        ' tab in place.
        If intCount = 0 Then
            If strRatioFrom <> "" And strRatioTo <> "" Then
                strMsg = strClsErrorMsgOrdAllocate(strBtnLoad)
                MsgBox(strMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                objTab.SelectedIndex = 0
            Else
                MsgBox(strClsErrorMsgDefineRatio, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                objTab.SelectedIndex = 0
            End If
        End If

    End Sub

End Module
