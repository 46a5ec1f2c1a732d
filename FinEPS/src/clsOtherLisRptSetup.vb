Module clsOtherLisRptSetup
    Dim objBuildDataTable As clsBuildDataTable

    Public Function SetupReport(ByVal objIntReport As Integer) As DataTable

        Dim theBaseTable As DataTable
        Dim theReportTable As DataTable

        ' The ORDER BY keeps each main category's rows together, which the loop in prepareReport
        ' depends on. The inner join leaves out main categories that have no subcategories.
        Dim mySQL As String = "SELECT SubCategory.ID, MainCategory.Name AS MainCategory, SubCategory.Name AS SubCategory, SubCategory.MainCategoryID " & _
                "FROM MainCategory INNER JOIN SubCategory ON MainCategory.ID = SubCategory.MainCategoryID " & _
                "ORDER BY SubCategory.MainCategoryID, SubCategory.ID"

        theBaseTable = clsLibrary.dtblMain(mySQL)

        theReportTable = prepareReport(objIntReport, theBaseTable)

        Return theReportTable
    End Function
    Private Function prepareReport(ByVal objIntReport As Integer, ByVal objDataTable As DataTable) As DataTable

        '(SubCategory.ID, MainCategory.Name AS MainCategory, SubCategory.Name AS SubCategory

        'orderbyfields:
        'sequence: maincategories, subcategories

        'reportfields:
        'maincategory, subcategory
        Dim MainCategories As String = ""
        Dim myMainCategoryID As Integer

        Dim tmpIntRow As Integer
        Dim tmpStringRow As Short

        Dim myDtRows() As DataRow

        'get all maincategories
        Dim SubCategories() As String

        Dim theBaseTable As DataTable

        objBuildDataTable = New clsBuildDataTable

        'what do we have?
        With objDataTable
            For tmpStringRow = 0 To .Rows.Count - 1
                If tmpStringRow = 0 Then
                    MainCategories = .Rows(tmpStringRow).Item("MainCategoryID") & " "
                    myMainCategoryID = .Rows(tmpStringRow).Item("MainCategoryID")
                Else
                    ' Rows arrive sorted by MainCategoryID, so comparing with the previous ID is
                    ' enough to record each ID once. Without that ordering, an ID could be added
                    ' again and its category would repeat in the report.
                    If myMainCategoryID <> .Rows(tmpStringRow).Item("MainCategoryID") Then
                        MainCategories = MainCategories & .Rows(tmpStringRow).Item("MainCategoryID") & " "
                        myMainCategoryID = .Rows(tmpStringRow).Item("MainCategoryID")
                    End If
                End If

            Next tmpStringRow
        End With

        'string to array  for sub two reads down
        SubCategories = Trim(MainCategories).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

        'here we select sub categories for maincategory, maincategory distinct values saved in an array, outer loop runs through array
        'inner loop runs through the rows for each maincategory in the array

        'each value in the maincategory array is search for within the datatable, and the relevant rows put into an array
        'the rows in the array are filtered and added to the reporttable datatable

        With objBuildDataTable
            .BuildDataTable()

            ' The title row comes before any category rows.
            .AddDtReportRow("Main Categories of Securities", _
                            "Sub Categories of Securities", _
                            "", "", "", "", "", "", "", "", "", "", "Title")

            For tmpStringRow = 0 To SubCategories.Length - 1
                myDtRows = objDataTable.Select("MainCategoryID = " & SubCategories(tmpStringRow))
                For tmpIntRow = 0 To myDtRows.Length - 1

                    ' The first row of each group also writes the main category name on its own
                    ' row, so the name appears once above its subcategories.
                    If tmpIntRow = 0 Then
                        .AddDtReportRow(myDtRows(tmpIntRow).Item("MainCategory"), _
                                         "", "", "", "", "", "", "", "", "", "", "", "")

                        .AddDtReportRow("", myDtRows(tmpIntRow).Item("SubCategory"), "", "", "", "", "", "", "", "", "", "", "")
                    Else
                        .AddDtReportRow("", myDtRows(tmpIntRow).Item("SubCategory"), "", "", "", "", "", "", "", "", "", "", "")
                    End If

                Next tmpIntRow
            Next tmpStringRow

            theBaseTable = .theDataTable
            .DisposeDataTable()
        End With

        Return theBaseTable

    End Function

End Module
