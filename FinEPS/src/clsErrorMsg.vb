''' <summary>
''' Members of a Module are shared and reachable by bare name from anywhere in FinEPS. The twin of
''' clsYesNo: the fields hold the fixed warnings, the Functions build a warning from their arguments.
''' </summary>
Module clsErrorMsg

    '-----------------------------------------------------------------------
    'Module Name: clsErrorMsg
    'Purpose    : This module is to store all the MsgBox of error messages.
    '-----------------------------------------------------------------------

    'Login, company, backup and restore
    Public strClsErrorMsgSUserID As String = "Please enter the user ID."
    ''' <summary>
    ''' These texts are Public String fields, not Const values. Any code in the program can reassign
    ''' one at run time, and every later reader of that field then gets the new text.
    ''' </summary>
    Public strClsErrorMsgSUserPW As String = "Please enter the password."
    ''' <summary>
    ''' The text names the user ID and the password together, so it does not tell the user which of
    ''' the two failed to match.
    ''' </summary>
    Public strClsErrorMsgSVerifyIDandPW As String = "Invalid user ID or password. Please try again."
    Public strClsErrorMsgSPW As String = "Invalid password. Please try again."
    Public strClsErrorMsgNCompanyName As String = "Please enter the company name."
    Public strClsErrorMsgNAbbr As String = "Please enter the company abbreviation."
    Public strClsErrorMsgNPath As String = "Please select the location of the company file."
    ''' <summary>
    ''' The text is the same as strClsErrorMsgSUserPW, but the two are separate fields, so changing
    ''' one leaves the other as it is.
    ''' </summary>
    Public strClsErrorMsgNPW As String = "Please enter the password."
    ''' <summary>
    ''' This pairs with strClsErrorMsgSRecomfirm below: that field asks for the second entry, and
    ''' this field reports that the two entries differ.
    ''' </summary>
    Public strClsErrorMsgSNerifyPW As String = "The password and the verified password are not the same. Please enter again."
    Public strClsErrorMsgSRecomfirm As String = "Please verify the password."
    Public strClsErrorMsgSSameAbbr As String = "This company abbreviation already exists. Please enter another abbreviation."
    Public strClsErrorMsgSSameName As String = "This company name already exists. Please enter another name."
    Public strClsErrorMsgWrong As String = "The selected file is not a valid company file."
    Public strClsErrorMsgOriNotFound As String = "The company file is not found in its original location. Please select its new location or remove the company from the list."
    Public strClsErrorMsgSBackUp As String = "Please select the location to back up the company file."
    ''' <summary>
    ''' Despite the module's name, this text and the other ...Success texts report a finished action
    ''' rather than an error.
    ''' </summary>
    Public strClsErrorMsgSBKSuccess As String = "The company file has been backed up successfully."
    ''' <summary>
    ''' This text is phrased as a question, so it only reads correctly in a message box that offers
    ''' Yes and No buttons.
    ''' </summary>
    Public strClsErrorMsgSOverwite As String = "The back up file already exists. Do you want to overwrite it?"
    ''' <summary>
    ''' This is also a question, but about an existing company rather than an existing backup file;
    ''' compare strClsErrorMsgNotAllow, which refuses the restore outright.
    ''' </summary>
    Public strClsErrorMsgOverwite As String = "This company already exists. Do you want to overwrite it with the restored file?"
    Public strClsErrorMsgSNotFile As String = "The selected file is not a company back up file."
    Public strClsErrorMsgSRSSuccess As String = "The company file has been restored successfully."
    Public strClsErrorMsgSDeleteSuccess As String = "The company has been deleted successfully."
    Public strClsErrorMsgSSelectRestore As String = "Please select the file to restore."
    Public strClsErrorMsgSelect As String = "Please select the location to restore the company file."
    Public strClsErrorMsgInvalid As String = "The selected file is not a valid company back up file."
    Public strClsErrorMsgNotAllow As String = "This company already exists in the list. Restore is not allowed."
    ''' <summary>
    ''' Only the trial text lives in this group; the edition limit and the missing-right texts are
    ''' in the menu group below.
    ''' </summary>
    Public strClsErrorMsgTrailNotAvailable As String = "This function is not available in the trial version."

    'Menu and user groups
    Public strClsErrorMsgMenuNoRight As String = "You have no right to access this function."
    ''' <summary>
    ''' This text differs from strClsErrorMsgMenuNoRight: this one is about the edition, while that
    ''' one is about the user's group rights.
    ''' </summary>
    Public strClsErrorMsgMenuNoavailable As String = "This function is not available in this edition."
    Public strClsErrorMsgMenuNoFiscalYear As String = "Please set up the financial year before using this function."
    Public strClsErrorMsgSGroupName As String = "Please enter the user group name."
    Public strClsErrorMsgSInvalidGroup As String = "Invalid user group name."
    ''' <summary>
    ''' The limit of 25 is written into the text. Nothing in this module reads it from elsewhere, so
    ''' any change to the enforced length must be matched here by hand.
    ''' </summary>
    Public strClsErrorMsgSSubMaxLength As String = "The user group name cannot be more than 25 characters."
    Public strClsErrorMsgSSameGroupName As String = "This user group name already exists. Please enter another name."
    Public strClsErrorMsgSDeleteAdmin As String = "The System Administrator group cannot be deleted."
    Public strClsErrorMsgSDeleteGroup As String = "This user group still has users. Please remove them before deleting the group."
    Public strClsErrorMsgSNoPermission As String = "The System Administrator group cannot be edited."
    Public strClsErrorMsgSUserName As String = "Please enter the user name."
    Public strClsErrorMsgSSameUserID As String = "This user ID already exists. Please enter another user ID."
    Public strClsErrorMsgSDeleteAdminUser As String = "The admin user cannot be deleted."

    'Data lock
    Public strClsErrorMsgDataLockOpen As String = "Please close all other opened screens before locking the data."
    ''' <summary>
    ''' The wording sets the rule: periods must be locked from the earliest one onwards, so a later
    ''' period cannot be locked while an earlier one is still open.
    ''' </summary>
    Public strClsErrorMsgDataLockSequence As String = "The data must be locked in sequence, from the earliest period onwards."

    'Financial year, quarter and month
    Public strClsErrorMsgSFY As String = "Please enter the financial year."
    Public strClsErrorMsgSInvalidFYR As String = "Invalid financial year."
    ''' <summary>
    ''' The limit of 6 characters is fixed in the text, in the same way as the 25-character group
    ''' name limit above.
    ''' </summary>
    Public strClsErrorMsgSFYRMaxLength As String = "The financial year cannot be more than 6 characters."
    Public strClsErrorMsgSSameFYR As String = "This financial year already exists."
    Public strClsErrorMsgSNoFYR As String = "There is no financial year. Please set up the financial year first."
    Public strClsErrorMsgSFYRClone As String = "The financial year has been copied successfully."
    ''' <summary>
    ''' The wording says "later than", so an end date equal to the start date is also refused.
    ''' </summary>
    Public strClsErrorMsgSFEDGreaterFSD As String = "The financial year end date must be later than the financial year start date."
    Public strClsErrorMsgSRDAfterED As String = "The report date must be after the financial year end date."
    ''' <summary>
    ''' This text and strClsErrorMsgSQEndNotFull state the same month-end rule, one for years and
    ''' one for quarters.
    ''' </summary>
    Public strClsErrorMsgSFyEndDateNotFull As String = "The financial year end date must be the last day of a month."
    Public strClsErrorMsgSTaxRate As String = "Please enter the tax rate."
    ''' <summary>
    ''' The text sets an upper bound of 100%; it says nothing about a lower bound.
    ''' </summary>
    Public strClsErrorMsgSDiv As String = "The tax rate cannot be more than 100%."
    ''' <summary>
    ''' This text, strClsErrorMsgSFYRPnL and strClsErrorMsgSFYRAdjust give three separate reasons
    ''' why a financial year cannot be deleted.
    ''' </summary>
    Public strClsErrorMsgSDeleteLatestFYR As String = "Only the latest financial year can be deleted."
    Public strClsErrorMsgSFYRPnL As String = "This financial year has profit and loss data. It cannot be deleted."
    Public strClsErrorMsgSFYRAdjust As String = "This financial year has EPS adjustments on earnings. It cannot be deleted."
    Public strClsErrorMsgSNoQuarAndMonth As String = "Please set up the quarters and months of this financial year."
    ''' <summary>
    ''' This rule ties the quarters to the year: the last quarter must end on the same date as the
    ''' financial year.
    ''' </summary>
    Public strClsErrorMsgSLastQuarSameFED As String = "The end date of the last quarter must be the same as the financial year end date."
    Public strClsErrorMsgSLFYRLFQ As String = "Only the last quarter of the latest financial year can be changed."
    ''' <summary>
    ''' The limit of 7 quarters is written into the text, so it must be kept in step with whatever
    ''' check enforces it.
    ''' </summary>
    Public strClsErrorMsgSMaxQuarter As String = "A financial year cannot have more than 7 quarters."
    Public strClsErrorMsgSSaveQuarter As String = "Please add the quarter being edited before saving."
    Public strClsErrorMsgSQEndNotFull As String = "The quarter end date must be the last day of a month."
    Public strClsErrorMsgSQNotAllowDelQtr As String = "Only the last quarter can be deleted."
    Public strClsErrorMsgSDeleteLatestFQuarter As String = "Only the latest financial quarter can be deleted."
    Public strClsErrorMsgSFQEDGreaterFQSD As String = "The quarter end date must be later than the quarter start date."
    Public strClsErrorMsgSFQRDAfterFQED As String = "The report date must be after the quarter end date."
    ''' <summary>
    ''' Report dates must rise from one quarter to the next, on top of the rule in the line above
    ''' that each one must follow its own quarter end.
    ''' </summary>
    Public strClsErrorMsgSFQRDGreaterPFQRD As String = "The report date must be later than the report date of the previous quarter."
    Public strClsErrorMsgSFQRPnL As String = "This quarter has profit and loss data. It cannot be deleted."
    Public strClsErrorMsgSFQRAdjust As String = "This quarter has EPS adjustments on earnings. It cannot be deleted."

    'Subcategory
    Public strClsErrorMsgSSub As String = "Please enter the subcategory name."
    Public strClsErrorMsgSSameSub As String = "This subcategory already exists."
    ''' <summary>
    ''' Ordinary shares keep exactly one subcategory, which is why this line forbids adding one and
    ''' the next line forbids deleting it.
    ''' </summary>
    Public strClsErrorMsgSOneOrd As String = "No subcategory can be added to ordinary shares."
    Public strClsErrorMsgSDeleteOrd As String = "The subcategory of ordinary shares cannot be deleted."
    Public strClsErrorMsgSEditSub As String = "This subcategory has been used. It cannot be edited."
    Public strClsErrorMsgSDeleteSub As String = "This subcategory has been used. It cannot be deleted."
    ''' <summary>
    ''' This field uses the strClsErrMsg prefix rather than strClsErrorMsg, so a search for the
    ''' longer prefix will not find it.
    ''' </summary>
    Public strClsErrMsgComSubCat As String = "Please select the subcategory."

    'Ordinary share events
    Public strClsErrorMsgOrdSharePrice As String = "Please enter the share price."
    Public strClsErrorMsgOrdSPriceZero As String = "The share price cannot be zero."
    ''' <summary>
    ''' The wording allows a payment date equal to the issue date; only a later payment date is
    ''' refused.
    ''' </summary>
    Public strClsErrorMsgOrdSPayment As String = "The payment date cannot be later than the issue date."
    Public strClsErrorMsgOrdShareIDLessThenFYMinDate As String = "The issue date cannot be earlier than the start date of the first financial year."
    Public strClsErrorMsgOrdContShare As String = "Please enter the number of contingently issuable shares."
    Public strClsErrorMsgOrdExpiryMoreThanIssue As String = "The expiry date must be later than the issue date."
    Public strClsErrorMsgOrdBonus As String = "Please enter the number of bonus shares (A)."
    Public strClsErrorMsgOrdExistOrd As String = "Please enter the number of existing ordinary shares (B)."
    Public strClsErrorMsgOrdNewShare As String = "Please enter the number of new shares."
    ''' <summary>
    ''' The text compares existing shares with new shares; the two fields just above ask for these
    ''' two counts separately.
    ''' </summary>
    Public strClsErrorMsgOrdCurrentMoreThanRev As String = "The number of existing shares cannot be more than the number of new shares."
    Public strClsErrorMsgOrdCurrentEntitlement As String = "Please enter the current entitlement."
    Public strClsErrorMsgOrdRevEntitlement As String = "Please enter the revised entitlement."
    ''' <summary>
    ''' The current entitlement must not be more than the revised one; this mirrors the share-count
    ''' check two lines above.
    ''' </summary>
    Public strClsErrorMsgOrdRevMoreThanCurrent As String = "The current entitlement cannot be more than the revised entitlement."
    Public strClsErrorMsgOrdAdExerPrice As String = "Please enter the adjusted exercise price."
    Public strClsErrorMsgOrdAdMrkPrice As String = "Please enter the adjusted market price."
    Public strClsErrorMsgOrdCumRight As String = "Please enter the cum-right price."
    Public strClsErrorMsgOrdCumRightZero As String = "The cum-right price cannot be zero."
    ''' <summary>
    ''' The text requires the issue price to be strictly below the cum-right price, so an equal
    ''' price also fails.
    ''' </summary>
    Public strClsErrorMsgCumLessIssue As String = "The issue price must be less than the cum-right price."
    Public strClsErrorMsgOrdPlsSelect As String = "Please select the shares to buy back."
    Public strClsErrorMsgBuyBack As String = "There are not enough shares to buy back."
    Public strClsErrorMsgDefineRatio As String = "Please define the revised ratio before saving."
    Public strClsErrorMsgRevisedNotAllowEdit As String = "This record has been revised. It cannot be edited."

    'Preference share and loan stock
    Public strClsErrorMsgFaceValue As String = "Please enter the face value."
    Public strClsErrorMsgFaceValueZero As String = "The face value cannot be zero."
    Public strClsErrorMsgIntRate As String = "Please enter the interest rate."
    Public strClsErrorMsgOrdDividendRate As String = "Please enter the dividend rate."
    Public strClsErrorMsgLSRedemp As String = "Please select whether the loan stock is redeemable."
    Public strClsErrorMsgOrdPrefRedeem As String = "Please select whether the preference share is redeemable."
    Public strClsErrorMsgOrdRedempMoreThanDI As String = "The redemption date must be later than the issue date."
    Public strClsErrorMsgShareDDivRecord As String = "This issue has dividend or interest records. It cannot be deleted."
    ''' <summary>
    ''' This limit is counted in characters; strClsErrorMsgDGMaxLength below counts digits and takes
    ''' its limit as an argument.
    ''' </summary>
    Public strClsErrorMsgMaxLength As String = "The value cannot be more than 20 characters."

    ' Conversion and redemption of preference shares and loan stock (frmPrefShareConversion).
    Public Function strClsErrorMsgTransDate(ByVal strTrans As String) As String
        ' strTrans is inserted with its case unchanged. For example, "conversion" gives "The
        ' conversion date must be between the issue date and the redemption date of the
        ' securities."
        Return "The " + strTrans + " date must be between the issue date and the redemption date of the securities."
    End Function

    Public Function strClsErrorMsgNoConvRatio(ByVal strDate As String) As String
        ' strDate is placed as given, so the caller must pass it already formatted.
        Return "There is no conversion ratio on " + strDate + "."
    End Function

    'Reports
    Public strClsErrorMsgRReportType As String = "Please select the report type."
    Public strClsErrorMsgRReport As String = "Please select the report."
    Public strClsErrorMsgRFiscalYear As String = "Please select the financial year."
    ''' <summary>
    ''' This text has no line break of its own, so whatever comes before it must end with vbCrLf for
    ''' it to start on a new line.
    ''' </summary>
    Public strClsErrorMsgRCont As String = "Do you want to continue?"

    ''' <summary>
    ''' Lists the events of a CountRevised(False, ...) table (rows of CountNo and Type) that still have
    ''' to be revised: one line per type whose CountNo is above zero.
    ''' </summary>
    Public Function errorMsgNonRevised(ByVal dtbl As DataTable) As String
        ' The header ends with vbCrLf. If no row has CountNo above zero, the result is this header
        ' alone.
        Dim strMsg As String = "The following event(s) after this date have to be revised:" + vbCrLf
        For Each dr As DataRow In dtbl.Rows
            ' CInt expects a numeric cell. Rows with 0 or a negative count are skipped. For
            ' example, rows (TypeA, 2) and (TypeB, 0) produce only the line "- TypeA (2)".
            If CInt(dr("CountNo")) > 0 Then
                ' Each listed line ends with vbCrLf, so the returned text always ends with a line
                ' break.
                strMsg += "- " + CStr(dr("Type")) + " (" + CStr(dr("CountNo")) + ")" + vbCrLf
            End If
        Next
        Return strMsg
    End Function

    ''' <summary>
    ''' Lists the events of a CountRevised(True, ...) table (rows of ID, Type, TypeOfShareID and
    ''' IssueDate, conversions included) on or after strDate. The callers have already left event
    ''' intID out of that table, and intConversion (the conversions among its rows) is not needed for
    ''' the listing. The second element is "false" when there is nothing to list.
    ''' </summary>
    Public Function errorMsgRevised(ByVal dtbl As DataTable, ByVal strDate As String, ByVal intID As Integer, ByVal intConversion As Integer) As String()
        ' An empty strList after the loop means the table had no rows; this is the case tested
        ' just below.
        Dim strList As String = ""
        For Each dr As DataRow In dtbl.Rows
            ' Every row is listed and none is filtered here. strDate appears only in the header,
            ' so the table must already hold just the wanted events. The format gives a two-digit
            ' day, an abbreviated month name and a four-digit year.
            strList += "- " + CStr(dr("Type")) + " on " + Format(CDate(dr("IssueDate")), "dd MMM yyyy") + vbCrLf
        Next
        ' The flag is the string "false" or "true", not a Boolean, so callers must compare it as
        ' text. An empty table returns an empty message with "false".
        If strList = "" Then Return New String() {"", "false"}
        ' Element 0 is the full message, with the header and list joined, and element 1 is "true".
        Return New String() {"The following event(s) on or after " + strDate + " have to be revised:" + vbCrLf + strList, "true"}
    End Function

    Public Function strClsErrorMsgSShortDate(ByVal strPattern As String) As String
        ' strPattern is shown inside the brackets exactly as passed, and vbCrLf splits the message
        ' into two lines.
        Return "The short date format of this computer (" + strPattern + ") shows the day name." + vbCrLf + _
               "Please remove the day name (ddd) from the short date format in the regional settings of the Control Panel."
    End Function

    Public Function strClsErrMsgComNoSecurities(ByVal strType As String) As String
        ' The same strType fills this message and the zero-count one below, for example "Please
        ' enter the number of options."
        Return "Please enter the number of " + strType + "."
    End Function

    Public Function strClsErrMsgComSecuritiesZero(ByVal strType As String) As String
        Return "The number of " + strType + " cannot be zero."
    End Function

    Public Function strClsErrorMsgDelSecurities(ByVal strAction As String) As String
        ' LCase is applied before "ed" is added. For example, "Convert" becomes "The securities
        ' have been converted."
        Return "The securities have been " + LCase(strAction) + "ed. They cannot be deleted."
    End Function

    Public Function strClsErrorMsgEditNoSecurities(ByVal strAction As String) As String
        ' Unlike strClsErrorMsgDelSecurities, this function keeps the case of strAction, so the
        ' caller must pass it in lower case for the sentence to read normally.
        Return "The securities have been " + strAction + "ed. The number of securities cannot be changed."
    End Function

    Public Function strClsErrorMsgOrdRateAmt(ByVal strType As String) As String
        ' strType appears twice. For example, "dividend" gives "Please enter the dividend rate or
        ' the dividend amount."
        Return "Please enter the " + strType + " rate or the " + strType + " amount."
    End Function

    Public Function strClsErrorMsgDataLockTransaction(ByVal strAction As String, ByVal strDateName As String) As String
        ' For example, strAction "delete" and strDateName "quarter" give "The data of this quarter
        ' has been locked. You cannot delete this record."
        Return "The data of this " + strDateName + " has been locked. You cannot " + strAction + " this record."
    End Function

    Public Function strClsErrorMsgDataGrid(ByVal strKind As String) As String
        ' Only the exact strings "int", "notdec" and "positive" are matched.
        Select Case strKind
            Case "int"
                Return "Please enter a whole number."
            Case "notdec"
                Return "Decimal places are not allowed."
            Case "positive"
                Return "Please enter a positive number."
            Case Else
                ' Any other kind, including an empty string, gets this generic numeric message.
                Return "Please enter a numeric value."
        End Select
    End Function

    Public Function strClsErrorMsgDGMaxLength(ByVal intLength As Integer) As String
        ' For example, intLength 15 gives "The value cannot be more than 15 digits."
        Return "The value cannot be more than " + CStr(intLength) + " digits."
    End Function

    Public Function strClsErrorMsgCRCellDiv(ByVal strType As String, ByVal strTotal As String) As String
        ' strTotal is shown as given, so number formatting is the caller's job. The three CRCell
        ' functions differ only in the noun: dividend, interest or bond discount.
        Return "The total dividend of this " + strType + " cannot be more than " + strTotal + "."
    End Function

    Public Function strClsErrorMsgCRCellInt(ByVal strType As String, ByVal strTotal As String) As String
        Return "The total interest of this " + strType + " cannot be more than " + strTotal + "."
    End Function

    Public Function strClsErrorMsgCRCellBond(ByVal strType As String, ByVal strTotal As String) As String
        Return "The total bond discount of this " + strType + " cannot be more than " + strTotal + "."
    End Function

    ''' <summary>strType is the code that checkConvExpenses counts under.</summary>
    Public Function strClsErrorMsgDeleteConvExpenses(ByVal strType As String, ByVal strPeriod As String) As String
        ' The Select has no Case Else, so an unlisted code is left unchanged and appears raw in
        ' the message.
        Select Case strType
            Case "PrefConv"
                strType = "dividend expenses of preference share conversions"
            Case "PrefRedemp"
                strType = "dividend expenses of preference share redemptions"
            Case "LSConvInt"
                strType = "interest expenses of loan stock conversions"
            Case "LSRedempInt"
                strType = "interest expenses of loan stock redemptions"
            Case "LSConvBond"
                strType = "bond discount of loan stock conversions"
            Case "LSRedempBond"
                strType = "bond discount of loan stock redemptions"
        End Select
        ' For example, strType "LSConvInt" with strPeriod "quarter" gives "This quarter has
        ' interest expenses of loan stock conversions. It cannot be deleted."
        Return "This " + strPeriod + " has " + strType + ". It cannot be deleted."
    End Function

    Public Function strClsErrorMsgDeleteQtrDividend(ByVal strType As String) As String
        ' LCase lets the caller pass a capitalised type. For example, "Dividend" gives "This
        ' quarter has dividend payment records."
        Return "This quarter has " + LCase(strType) + " payment records. It cannot be deleted."
    End Function

    Public Function strClsErrorMsgDeleteYearDividend(ByVal strType As String) As String
        Return "This financial year has " + LCase(strType) + " payment records. It cannot be deleted."
    End Function

    ''' <summary>strType is "div", "int" or "bond", as CalPayDivSchedule passes it.</summary>
    Public Function strClsErrorMsgE(ByVal strType As String, ByVal strName As String, ByVal strYear As String) As String
        ' Case Else covers "bond" and also any other value, so an unexpected code is reported as a
        ' bond discounted payment.
        Select Case strType
            Case "div"
                strType = "dividend payment"
            Case "int"
                strType = "interest payment"
            Case Else
                strType = "bond discounted payment"
        End Select
        ' For example, strType "int" gives "Please enter the interest payment schedule of"
        ' followed by strName, then "for financial year" and strYear.
        Return "Please enter the " + strType + " schedule of " + strName + " for financial year " + strYear + "."
    End Function

    ''' <summary>
    ''' No ordinary share issued on or before strIssueDate. blnReport is set from the reports, and
    ''' strFirstYear is not empty when the report starts from the first financial year.
    ''' </summary>
    Public Function strClsErrorMsgEFMP(ByVal strIssueDate As String, ByVal blnReport As Boolean, ByVal strFirstYear As String) As String
        ' The branches are checked in order. When blnReport is False, the entry message is
        ' returned whatever strFirstYear holds.
        If Not blnReport Then
            Return "There is no ordinary share issued on or before " + strIssueDate + ". Please enter the ordinary share first."
        ElseIf strFirstYear = "" Then
            ' This is the report case with strFirstYear empty; it uses the same on-or-before
            ' wording as the entry message.
            Return "There is no ordinary share issued on or before " + strIssueDate + ". The report cannot be displayed."
        Else
            ' In this branch strIssueDate is presented as the end date of the first financial
            ' year.
            Return "There is no ordinary share issued in the first financial year, ending " + strIssueDate + ". The report cannot be displayed."
        End If
    End Function

    Public Function strClsErrorMsgEditExpiryDate(ByVal strDate As String, ByVal strTransType As String) As String
        ' The article "a" is fixed, so strTransType should begin with a consonant sound to read
        ' correctly.
        Return "There is a " + strTransType + " on " + strDate + ". The expiry date cannot be earlier than this date."
    End Function

    Public Function strClsErrorMsgEditOPWRExpiryDate(ByVal strDate As String) As String
        ' This is the same sentence as the function above, with the transaction kind fixed as
        ' "transaction".
        Return "There is a transaction on " + strDate + ". The expiry date cannot be earlier than this date."
    End Function

    Public Function strClsErrorMsgInssuficient(ByVal strDate As String, ByVal strShare As String) As String
        ' strShare is inserted as given, so any thousands separators must be added by the caller.
        Return "Insufficient shares. Only " + strShare + " shares are available on " + strDate + "."
    End Function

    Public Function strClsErrorMsgMrkAvrMrkPriceZero(ByVal strTrans As String, ByVal strCategory As String, ByVal strDate As String) As String
        ' Only strTrans is lower-cased; strCategory keeps its case.
        Return "The average market price for the " + LCase(strTrans) + " of " + strCategory + " on " + strDate + " is zero. Please enter the market price first."
    End Function

    'Row messages of the conversion, exercise and redemption grids; intRow counts from 1.
    Public Function strClsErrorMsgNoOfSecurities(ByVal intRow As Integer, ByVal strType As String) As String
        ' The row number comes first, followed by a colon and a lower-case sentence; the other Row
        ' functions below follow the same pattern.
        Return "Row " + CStr(intRow) + ": please enter the number of " + strType + "."
    End Function

    Public Function strClsErrorMsgNoOfSecuritiesZero(ByVal intRow As Integer, ByVal strType As String) As String
        Return "Row " + CStr(intRow) + ": the number of " + strType + " cannot be zero."
    End Function

    Public Function strClsErrorMsgNoSecurities(ByVal intRow As Integer, ByVal strType As String) As String
        ' This function only forwards to strClsErrorMsgNoOfSecurities, so both names always give
        ' the same text, and editing that function changes both.
        Return strClsErrorMsgNoOfSecurities(intRow, strType)
    End Function

    Public Function strClsErrorMsgNoSecuritiesZero(ByVal intRow As Integer, ByVal strType As String) As String
        ' This forwards to strClsErrorMsgNoOfSecuritiesZero in the same way.
        Return strClsErrorMsgNoOfSecuritiesZero(intRow, strType)
    End Function

    Public Function strClsErrorMsgOrdShare(ByVal intRow As Integer) As String
        Return "Row " + CStr(intRow) + ": please enter the number of ordinary shares."
    End Function

    Public Function strClsErrorMsgOrdShareZero(ByVal intRow As Integer) As String
        Return "Row " + CStr(intRow) + ": the number of ordinary shares cannot be zero."
    End Function

    Public Function strClsErrorMsgEPCOrdShare(ByVal intRow As Integer) As String
        ' The EPC variant forwards to strClsErrorMsgOrdShare, and its text cannot differ from that
        ' function's.
        Return strClsErrorMsgOrdShare(intRow)
    End Function

    Public Function strClsErrorMsgEPCOrdShareZero(ByVal intRow As Integer) As String
        ' This forwards to strClsErrorMsgOrdShareZero.
        Return strClsErrorMsgOrdShareZero(intRow)
    End Function

    Public Function strClsErrorMsgExcercisePrice(ByVal intRow As Integer) As String
        Return "Row " + CStr(intRow) + ": please enter the exercise price."
    End Function

    Public Function strClsErrorMsgExercisePriceZero(ByVal intRow As Integer) As String
        Return "Row " + CStr(intRow) + ": the exercise price cannot be zero."
    End Function

    Public Function strClsErrorMsgToGreaterFrom(ByVal intRow As Integer) As String
        Return "Row " + CStr(intRow) + ": the date to must be later than the date from."
    End Function

    Public Function strClsErrorMsgEPCToGreaterFrom(ByVal intRow As Integer) As String
        ' This forwards to strClsErrorMsgToGreaterFrom.
        Return strClsErrorMsgToGreaterFrom(intRow)
    End Function

    Public Function strClsErrorMsgToGreaterIssue(ByVal intRow As Integer) As String
        Return "Row " + CStr(intRow) + ": the date to must be later than the issue date."
    End Function

    Public Function strClsErrorMsgToGreaterCR(ByVal intRow As Integer, ByVal strDate As String) As String
        ' strDate is the date of the latest conversion or redemption; a "date to" equal to it
        ' passes by this wording.
        Return "Row " + CStr(intRow) + ": the date to cannot be earlier than the latest conversion or redemption on " + strDate + "."
    End Function

    Public Function strClsErrorMsgToEarlierRedemp(ByVal intRow As Integer) As String
        Return "Row " + CStr(intRow) + ": the date to cannot be later than the redemption date."
    End Function

    Public Function strClsErrorMsgToSameRedemp(ByVal intRow As Integer) As String
        ' This applies only to the last row, whose "date to" must match the redemption date
        ' exactly; the line above covers the other rows being later.
        Return "Row " + CStr(intRow) + ": the date to of the last row must be the same as the redemption date."
    End Function

    Public Function strClsErrorMsgToEarlierExpiry(ByVal intRow As Integer) As String
        Return "Row " + CStr(intRow) + ": the date to cannot be later than the expiry date."
    End Function

    Public Function strClsErrorMsgToSameExpiry(ByVal intRow As Integer) As String
        ' This is the expiry counterpart of strClsErrorMsgToSameRedemp.
        Return "Row " + CStr(intRow) + ": the date to of the last row must be the same as the expiry date."
    End Function

    Public Function strClsErrorMsgOrdAllocate(ByVal strButton As String) As String
        ' strButton is the verb on the button. For example, "allocate" gives "Please allocate the
        ' securities to be revised first."
        Return "Please " + strButton + " the securities to be revised first."
    End Function

    Public Function strClsErrorMsgOrdAvailable(ByVal strCount As String, ByVal strType As String, ByVal strIssueDate As String, ByVal strOriIssueDate As String, ByVal strAction As String) As String
        ' Unlike the other Row functions, the row arrives as a String in strCount. strOriIssueDate
        ' is the original issue date and strIssueDate is the later date on which the shares are
        ' gone.
        Return "Row " + strCount + ": the " + strType + " issued on " + strOriIssueDate + " is no longer available on " + strIssueDate + ". You cannot " + strAction + " this record."
    End Function

    'Report validation
    Public Function strClsErrorMsgRProfit(ByVal strPeriod As String, ByVal strYear As String) As String
        ' strPeriod is used in the plural after "all the", for example "quarters" or "months".
        Return "Please enter the profit and loss data of all the " + strPeriod + " of financial year " + strYear + "."
    End Function

    ''' <summary>strType is "div", "int" or "bond"; the caller adds the periods below it, then strClsErrorMsgRCont.</summary>
    Public Function strClsErrorMsgRProvision(ByVal strType As String, ByVal strName As String) As String
        ' Case Else maps "bond" and any other value to "bond discount".
        Select Case strType
            Case "div"
                strType = "dividend"
            Case "int"
                strType = "interest"
            Case Else
                strType = "bond discount"
        End Select
        ' The text ends with vbCrLf so the caller's list of periods starts on the next line.
        Return "The " + strType + " provision of " + strName + " is zero for the following period(s):" + vbCrLf
    End Function

    Public Function strClsErrorMsgSFYREndDate(ByVal strDate As String) As String
        ' strDate is the financial year end date, shown as the caller formatted it.
        Return "The quarter end date cannot be later than the financial year end date " + strDate + "."
    End Function

    Public Function strClsErrorMsgSFPnlAdjust(ByVal strMonth As String, ByVal strYear As String, ByVal strData As String) As String
        ' The message begins with strMonth and strYear joined by one space, and strData names what
        ' the month holds.
        Return strMonth + " " + strYear + " has " + strData + ". It cannot be deleted."
    End Function

    Public Function strClsErrorMsgSDeleteOption(ByVal strDate As String) As String
        Return "Options of this subcategory were issued on " + strDate + ". It cannot be deleted."
    End Function

    Public Function strClsErrorMsgRNoDaily(ByVal strYear As String, Optional ByVal strQtrMon As String = "") As String
        ' When strQtrMon is omitted, the joined text starts with a space, and Trim removes it so
        ' "of" is followed directly by the year.
        Return "The daily market prices of " + Trim(strQtrMon + " " + strYear) + " are not complete."
    End Function

    Public Function strClsErrorMsgRNoYearToDateDaily(ByVal strStartDate As String, ByVal strEndDate As String) As String
        ' This is the year-to-date form of the message: the period is given by two dates rather
        ' than a year label.
        Return "The daily market prices from " + strStartDate + " to " + strEndDate + " are not complete."
    End Function

    Public Function strClsErrorMsgRNoWeekly(ByVal strYear As String, Optional ByVal strQtrMon As String = "") As String
        ' Trim works here as in strClsErrorMsgRNoDaily.
        Return "There is no weekly market price for " + Trim(strQtrMon + " " + strYear) + "."
    End Function

    Public Function strClsErrorMsgRNoYearToDateWeekly(ByVal strStartDate As String, ByVal strEndDate As String) As String
        ' "No weekly price at all" is reported separately from "not complete", which the two
        ' functions below cover.
        Return "There is no weekly market price from " + strStartDate + " to " + strEndDate + "."
    End Function

    Public Function strClsErrorMsgRWeekly(ByVal strYear As String, Optional ByVal strQtrMon As String = "") As String
        ' Trim works here as in strClsErrorMsgRNoDaily.
        Return "The weekly market prices of " + Trim(strQtrMon + " " + strYear) + " are not complete."
    End Function

    Public Function strClsErrorMsgRYearToDateWeekly(ByVal strStartDate As String, ByVal strEndDate As String) As String
        ' This is the range form of strClsErrorMsgRWeekly.
        Return "The weekly market prices from " + strStartDate + " to " + strEndDate + " are not complete."
    End Function

    ' Market price entry (frmDaily, frmDailyRange) and its listing (frmListingDaily).
    Public strClsErrorMsgMPPrice As String = "Please enter the market price."
    ''' <summary>
    ''' This text and the one above separate a blank price from a price of zero.
    ''' </summary>
    Public strClsErrorMsgMPPriceZero As String = "The market price cannot be zero."
    ''' <summary>
    ''' This text covers a second price on the same date.
    ''' </summary>
    Public strClsErrorMsgMPSameDate As String = "The market price of this date already exists."
    ''' <summary>
    ''' The wording refuses only an end date earlier than the start date, so a one-day range passes.
    ''' </summary>
    Public strClsErrorMsgMPEndDate As String = "The end date cannot be earlier than the start date."

End Module
