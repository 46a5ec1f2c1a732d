''' <summary>
''' Holds the wording of yes/no confirmation prompts as shared public strings, plus one function
''' that builds a recalculation prompt from a caller-supplied name and an optional date. Members of
''' a Module need no instance and no qualifier, so other code in the assembly reads them directly.
''' They are fields, not constants, so any assignment to one changes the text for every later
''' reader.
''' </summary>
Module clsYesNo

    '-----------------------------------------------------------------------
    'Module Name: clsYesNo
    'Purpose    : This module is to store all the MsgBox of yesno.
    '-----------------------------------------------------------------------

    Public strClsYesNoShareIssue As String = "Do you want to save this share issue?"
    ''' <summary>
    ''' Each prompt below is plain text with no placeholders, so callers pass it to the message box
    ''' as it stands.
    ''' </summary>
    Public strClsYesNoChanges As String = "Do you want to save the changes?"

    Public strClsYesNoDelete As String = "Do you want to delete this share issue?"
    Public strClsYesNoShareBuyBack As String = "Do you want save this share buy back?"
    Public strClsYesNoResaleTreasury As String = "Do you want save this resale of treasury shares?"
    Public strClsYesNoNewRow As String = "Do you want to add the new row?"
    Public strClsYesNoRemoveRow As String = "Do you want to remove this row?"
    Public strClsYesNoConversion As String = "Do you want to save this conversion?"
    Public strClsYesNoConvDelete As String = "Do you want to delete this conversion?"

    Public strClsYesNoRedemp As String = "Do you want to save this redemption?"
    Public strCLsYesNoOpLapse As String = "Do you want to save this option lapse?"
    Public strClsYesNoWrLapse As String = "Do you want to save this warrant lapse?"
    Public strClsYesNoDeleteRedempt As String = "Do you want to delete this redemption?"

    Public strClsYesNoDivPayment As String = "Do you want to save this dividend payment?"
    Public strClsYesNoIntPayment As String = "Do you want to save this interest payment?"
    Public strClsYesNoBondPayment As String = "Do you want to save this bond discounted payment?"

    Public strClsYesNoProNLoss As String = "Do you want to save this profit/loss data entry?"
    Public strClsYesNoPNLDelete As String = "Do you want to delete this profit and loss data entry?"

    Public strClsYesNoDaily As String = "Do you want to save this daily market price entry?"
    Public strClsYesNoMPDelete As String = "Do you want to delete this average market price?"
    Public strClsYesNoWeekly As String = "Do you want to save this weekly market price entry?"
    Public strClsYesNoDailyRange As String = "Do you want to save this average market price?"
    Public strClsYesNODailyRangeWithData As String = "The program found out that there have one or more than one of daily market price are exist. Do you want to overwrite?"
    Public strClsYesNoFinancialYear As String = "Do you want to save this finance year?"
    Public strClsYesNoDeleteFY As String = "Do you want to delete this financial year?"
    Public strClYesNoCopyFY As String = "Do you want to copy this financial year?"

    Public strClsYesNoNewQuarter As String = "Do you want to save the new quarter?"
    Public strClsYesNoDeleteQuarter As String = "Do you want to delete this financial quarter?"
    Public strClsYesNoSubCategory As String = "Do you wish to save this subcategory?"
    Public strClsYesNoDeleteSub As String = "Do you want to delete this subcategory of securities?"

    Public strClsYesNoDeleteUserGroup As String = "Do you want to delete this user group?"
    Public strClsYesNoUserGroup As String = "Do you want to save this user group?"
    Public strClsYesNoCopyUserGroup As String = "Do you want to copy this user group?"
    Public strClsYesNoDeleteUser As String = "Do you want to delete this user?"
    Public strClsYesNoUser As String = "Do you want to save this user?"

    Public strClsYesNoClose As String = "Do you want to close the application?"

    ''' <summary>
    ''' The line-continuation underscore joins two literals around vbNewLine, so the warning and the
    ''' question show on separate lines of the message.
    ''' </summary>
    Public strClsYesNoDeleteComp As String = "Please note that after you delete this company, you will unable to view back all the data about this company." + vbNewLine + _
                                             "Are you confirm to delete this company?"
    Public strClsYesNoRestore As String = "Please note that after you restore the company file, you will unable to view back some of the data about this company. " + vbNewLine + _
                                          "Are you confirm to restore this company?"

    Public strClsYesNoSaveAdjust As String = "Do you want to save this adjustment?"
    Public strClsYesNoDeleteAdjust As String = "Do you want to delete this adjustment?"
    Public strClsYesNoDeleteDiv As String = "Do you want to delete this dividend provision?"
    Public strClsYesNoDeleteInt As String = "Do you want to delete this interest expenses?"
    Public strClsYesNoDeleteBond As String = "Do you want to delete this bond discounted?"
    Public strClsYesNoDeleteOptionLapse As String = "Do you want to delete this option lapse?"
    Public strClsYesNoDeleteWarrantLapse As String = "Do you want to delete this warrant lapse?"
    ''' <summary>
    ''' This uses vbCrLf where the delete and restore prompts use vbNewLine. Both give a carriage
    ''' return and line feed on Windows, so the two-line layout is the same.
    ''' </summary>
    Public strClsYesNoRemoveCompany As String = "Please note that this action just will remove the company from the list, the database is not deleted." + vbCrLf + "Do you want to continue anyway?"

    ''' <summary>
    ''' The doubled quote marks put literal quotes around the button name. The string ends with
    ''' vbCrLf, so any text appended after it starts on a new line.
    ''' </summary>
    Public strClsYesNoReCal As String = "You have already  made changes on following securities but without pressing ""Recalculte"" button:" + vbCrLf
    ''' <summary>
    ''' This holds only the closing question, so it can be shown on its own or appended after other
    ''' text.
    ''' </summary>
    Public strClsYesNoReCalChanges As String = "Do you want to continue without saving the above changes?"

    ''' <summary>
    ''' strSub is declared ByRef but is only read, so the caller's variable is never changed.
    ''' Leaving strDate out and passing an empty string give the same result.
    ''' </summary>
    Public Function strClsYesNoRecalculateRevised(ByRef strSub As String, Optional ByVal strDate As String = "") As String
        Dim tempStrClsYesNoRecalculateRevised As String = ""
        ' Only an exact empty string picks the shorter form. A string of spaces is not equal to
        ' "", so it takes the dated branch and leaves a gap after "issued on".
        If strDate = "" Then
            ' For example, strSub = "warrants" gives "The program found out that you already amend
            ' warrants. Do you want to recalculate it?".
            tempStrClsYesNoRecalculateRevised = "The program found out that you already amend " + strSub + ". Do you want to recalculate it?"
        Else
            ' This builds the same sentence with " issued on " and strDate placed before the
            ' period. strDate is inserted exactly as passed, with no parsing or formatting.
            tempStrClsYesNoRecalculateRevised = "The program found out that you already amend " + strSub + " issued on " + strDate + ". Do you want to recalculate it?"
        End If
        ' The empty initial value is always replaced, because one of the two branches above runs
        ' on every call.
        Return tempStrClsYesNoRecalculateRevised
    End Function

End Module
