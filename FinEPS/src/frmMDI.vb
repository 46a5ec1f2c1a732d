Public Class frmMDI

    Public ITransaction As IDbTransaction
    ''' <summary>
    ''' Set to True by the Exit menu item after it has already asked for confirmation, so
    ''' frmMDI_FormClosing skips its own prompt; any other way of closing leaves it False and gets
    ''' the Yes/No question.
    ''' </summary>
    Public blnShowCloseApplicationMsg As Boolean = False
    'Boolean for user menu
    Dim blnFinancialYr As Boolean
    ''' <summary>
    ''' Each per-item flag mirrors the Enabled state that enabledMenu or enabledFinancialMenuOnly
    ''' gave its menu item. They start False, so an item whose form code has no row in dtLoginAction
    ''' counts as unavailable when mmcont decides its parent menu, whatever the designer set on the
    ''' item itself.
    ''' </summary>
    Dim blnCompany As Boolean
    Dim blnSub As Boolean
    Dim blnSysSetting As Boolean
    Dim blnImpact As Boolean
    Dim blnDtLock As Boolean
    ''' <summary>
    ''' blnSysPreference, blnTools, blnSecurities, blnOrd, blnPrefShare, blnLS, blnOption,
    ''' blnWarrant, blnConvPref, blnConversionLS, blnOpConversion and blnWrConversion are group
    ''' flags written only in mmcont from the per-item flags and read there again for the top-level
    ''' menus.
    ''' </summary>
    Dim blnSysPreference As Boolean
    Dim blnBackup As Boolean
    Dim blnRestore As Boolean
    Dim blnDelComp As Boolean
    Dim blnTools As Boolean
    Dim blnUserGroup As Boolean
    Dim blnUser As Boolean
    Dim blnSecurities As Boolean
    Dim blnFMP As Boolean
    Dim blnBI As Boolean
    Dim blnSBB As Boolean
    Dim blnSP As Boolean
    Dim blnRSP As Boolean
    Dim blnAcquisition As Boolean
    Dim blnRI As Boolean
    Dim blnOrd As Boolean
    Dim blnIssuePref As Boolean
    Dim blnIssueNonConvPref As Boolean
    Dim blnPrefShare As Boolean
    Dim blnIssueLS As Boolean
    Dim blnLS As Boolean
    Dim blnIssueOp As Boolean
    Dim blnOption As Boolean
    Dim blnIssueWR As Boolean
    Dim blnWarrant As Boolean
    Dim blnConversionPref As Boolean
    Dim blnPrefRedemp As Boolean
    Dim blnConvPref As Boolean
    Dim blnConvLS As Boolean
    Dim blnLSRedemp As Boolean
    Dim blnConversionLS As Boolean
    Dim blnConvOp As Boolean
    ''' <summary>
    ''' Holds the state of the option redemption menu item (form code OpRedemp); mmcont pairs it
    ''' with blnConvOp to decide the option conversion submenu.
    ''' </summary>
    Dim blnOpLapse As Boolean
    Dim blnOpConversion As Boolean
    Dim blnConvWr As Boolean
    Dim blnWrLapse As Boolean
    Dim blnWrConversion As Boolean
    Dim blnPayDividend As Boolean
    Dim blnProfit As Boolean
    Dim blnAdjustment As Boolean
    Dim blnMarketPrice As Boolean
    Dim blnEPSReport As Boolean
    Dim blnExerciseReport As Boolean
    Dim blnMrkPriceReport As Boolean
    Dim blnMovementReport As Boolean
    Dim blnOtherListing As Boolean

    'Introduce new object to class Security-->This Form As Main Form 
    Dim gclsSecurity As New LanleTor.clsSecurity
    'Introduce new object to class clsMenu
    Dim clsMenu As New clsMenu

    Dim m_ChildFormNumber As Integer = 0
    'Row of the strip that the next button is placed on
    Private intRow As Integer = 0


    ''' <summary>
    ''' LayoutMdi also arranges the frmMenu home screen, since frmMDI_Shown makes it an MDI child of
    ''' this form like the other screens.
    ''' </summary>
    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub
    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileVerticalToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub
    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileHorizontalToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    ''' <summary>
    ''' Closes all children except the home screen, then rebuilds the button strip so it holds only
    ''' the Home button, and points the help keyword back at the welcome page.
    ''' </summary>
    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllToolStripMenuItem.Click
        Dim ChildForm As Form
        For Each ChildForm In Me.MdiChildren
            ' Matching is by the form's Name, so the home screen survives only while its Name
            ' stays "frmMenu".
            If ChildForm.Name <> "frmMenu" Then
                ChildForm.Close()
            End If
        Next
        ' The buttons are copied to an array before Clear so they can still be reached and
        ' disposed afterwards, since Clear only detaches controls from the panel and does not
        ' dispose them.
        Dim oldButtons(pnlMain.Controls.Count - 1) As Control
        pnlMain.Controls.CopyTo(oldButtons, 0)
        pnlMain.Controls.Clear()
        For Each ctl As Control In oldButtons
            If TypeOf ctl Is RadioButton Then
                ' Each button was given its own Font in AddPanel, so the font is disposed together
                ' with its button; the reference is taken first because the button is disposed
                ' before the font.
                Dim fnt As Font = ctl.Font
                ctl.Dispose()
                fnt.Dispose()
            End If
        Next
        ' Resetting both position counters makes the Home button land in the first slot of the
        ' first row, the same place frmMDI_Shown puts it.
        intCounter = 0
        intRow = 0
        AddPanel("Home", "Home")
        finEPSHelp.SetHelpKeyword(Me, "Welcome to FinEPS offline help")
    End Sub


#Region "Financial"

    ''' <summary>
    ''' Each menu handler passes a form name to showForm; the strip button that results is keyed and
    ''' captioned by what mdlMenu.ShowForm returns for that name, not by this string.
    ''' </summary>
    Private Sub FiscalYearSetupToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FiscalYearSetupToolStripMenuItem1.Click
        showForm("frmFiscalYear")
    End Sub
    Private Sub CompanyProfileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompanyProfileToolStripMenuItem.Click
        showForm("frmCompany")
    End Sub
    Private Sub SubCategoryOfSecuritiesSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubCategoryOfSecuritiesSetupToolStripMenuItem.Click
        showForm("subCategoryFrm")
    End Sub
    Private Sub SystemSettingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SystemSettingToolStripMenuItem.Click
        showForm("SystemSettingsFrm")
    End Sub
    Private Sub SystemSettingForImpactOfBonusElementToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SystemSettingForImpactOfBonusElementToolStripMenuItem1.Click
        showForm("frmSetting")
    End Sub
    Private Sub DataLockToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataLockToolStripMenuItem1.Click
        showForm("frmLock")
    End Sub
    Private Sub SystemBackUpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SystemBackUpToolStripMenuItem1.Click
        showForm("frmBackUp")
    End Sub
    Private Sub SystemRestoreToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SystemRestoreToolStripMenuItem1.Click
        showForm("frmRestore")
    End Sub
    Private Sub DeleteCompanyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteCompanyToolStripMenuItem.Click
        showForm("frmDelete")
    End Sub
    Private Sub UserGroupSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserGroupSetupToolStripMenuItem.Click
        showForm("frmUserGroup")
    End Sub
    Private Sub UserSetupToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserSetupToolStripMenuItem1.Click
        showForm("frmUser")
    End Sub
#End Region

#Region "Share Issue"

    Private Sub FullMarketPriceToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FullMarketPriceToolStripMenuItem3.Click
        showForm("FullMrkPrice")
    End Sub
    Private Sub BonusIssueToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BonusIssueToolStripMenuItem2.Click
        showForm("frmBonusIssue")
    End Sub
    Private Sub ShareBuyBackToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShareBuyBackToolStripMenuItem2.Click
        showForm("shareBuyBackFrm")
    End Sub
    Private Sub ShareSplitToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShareSplitToolStripMenuItem2.Click
        showForm("frmShareSplit")
    End Sub
    Private Sub ReverseShareSplitToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReverseShareSplitToolStripMenuItem2.Click
        showForm("frmReverse")

    End Sub
    Private Sub BizCombinationAcquisitionToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BizCombinationAcquisitionToolStripMenuItem2.Click
        showForm("BizAcquisitionFrm")
    End Sub
    Private Sub RightIssueToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RightIssueToolStripMenuItem2.Click
        showForm("frmRightIssue")
    End Sub
    Private Sub IssueOfConvertiblePreferenceShareToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IssueOfConvertiblePreferenceShareToolStripMenuItem1.Click
        showForm("PrefFullMarketPriceFrm")
    End Sub

    Private Sub IssueOfNonConvertiblePreferenceShareToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles IssueOfNonConvertiblePreferenceShareToolStripMenuItem.Click
        showForm("NonPrefFullMarketPriceFrm")
    End Sub
    Private Sub IssueOfConvertibleLoanStockToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IssueOfConvertibleLoanStockToolStripMenuItem4.Click
        showForm("IssueConvLSFrm")
    End Sub

    Private Sub IssueOfConvertibleOptionToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IssueOfConvertibleOptionToolStripMenuItem5.Click
        showForm("frmOption")
    End Sub
    Private Sub IssueOfConvertibleWarrantToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IssueOfConvertibleWarrantToolStripMenuItem2.Click
        showForm("frmWarrant")

    End Sub
#End Region

#Region "Share Conversion"

    Private Sub PreferenceShareToOrdinaryShareConversionToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreferenceShareToOrdinaryShareConversionToolStripMenuItem2.Click
        showForm("frmPrefShareConversion")
    End Sub
    Private Sub PreferenceShareRedemptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreferenceShareRedemptionToolStripMenuItem.Click
        showForm("PrefShareRedemption")
    End Sub
    Private Sub LoanStockToOrdinaryShareConversionToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoanStockToOrdinaryShareConversionToolStripMenuItem2.Click
        showForm("frmLoanStockConversion")
    End Sub
    Private Sub LoanStockRedemptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoanStockRedemptionToolStripMenuItem.Click
        showForm("LoanStockRedemption")
    End Sub
    Private Sub OptionToOrdinaryShareConversionToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionToOrdinaryShareConversionToolStripMenuItem2.Click
        showForm("frmOptionConv")
    End Sub
    Private Sub OptionRedemptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionRedemptionToolStripMenuItem.Click
        showForm("frmOptionRedemption")
    End Sub
    Private Sub WarrantToOrdinaryShareConversionToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WarrantToOrdinaryShareConversionToolStripMenuItem2.Click
        showForm("frmWarrantConv")
    End Sub
    Private Sub WarrantLapseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WarrantLapseToolStripMenuItem.Click
        showForm("frmWarrantLapse")
    End Sub


#End Region

#Region "Transaction"
    Private Sub PayDividendScheduleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PayDividendScheduleToolStripMenuItem.Click
        showForm("frmDividend")
    End Sub
    Private Sub ProfitAndLossDataEntryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProfitAndLossDataEntryToolStripMenuItem.Click
        showForm("ProfitSetupFrm")
    End Sub
    Private Sub OtherEPSAdjustmentsOnEarningsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtherEPSAdjustmentsOnEarningsToolStripMenuItem.Click
        showForm("AdjustmentsFrm")
    End Sub
    Private Sub DailyMarketPriceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DailyMarketPriceToolStripMenuItem.Click
        showForm("frmDaily")
    End Sub
    Private Sub DataInputByDateRangeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataInputByDateRangeToolStripMenuItem.Click
        showForm("frmDailyRange")
    End Sub
#End Region

#Region "Report"

    Private Sub EarningPerShareReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EarningPerShareReportToolStripMenuItem.Click
        showForm("RptParam")
    End Sub
    Private Sub MarketPriceListingReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarketPriceListingReportToolStripMenuItem.Click
        showForm("frmListingDaily")
    End Sub
    Private Sub DetailsOfOptionWarrantsExercisedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailsOfOptionWarrantsExercisedToolStripMenuItem.Click
        showForm("frmRptExercise")
    End Sub
    Private Sub MovementsInOptionWarrantToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MovementsInOptionWarrantToolStripMenuItem.Click
        showForm("frmRptMovement")
    End Sub
    Private Sub FinEPSOtherListingReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FinEPSOtherListingReportToolStripMenuItem.Click
        showForm("frmOtherListingRpt")
    End Sub

#End Region

    ''' <summary>
    ''' Shows or hides pnlMain, the strip of per-screen buttons, without touching the buttons
    ''' themselves; AddPanel keeps adding to the panel while it is hidden.
    ''' </summary>
    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusBarToolStripMenuItem.Click
        If pnlMain.Visible Then
            pnlMain.Visible = False
        Else
            pnlMain.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the compiled help file set in frmMDI_Load at its keyword index, using whichever
    ''' keyword button_Click or the close-all handler last stored for this form.
    ''' </summary>
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Help.ShowHelp(Me, finEPSHelp.HelpNamespace, HelpNavigator.KeywordIndex, finEPSHelp.GetHelpKeyword(Me))
    End Sub
    Private Sub HowToToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HowToToolStripMenuItem.Click
        ' Starts the HTML guide through the shell, so it opens in the program associated with .htm
        ' files; the folder is resolved relative to the executable's location.
        Process.Start(Application.StartupPath & "\FinEPS How To\index.htm")
    End Sub
    Private Sub AboutFinEPSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutFinEPSToolStripMenuItem.Click
        gclsSecurity.pf_LoadAbout(Me)
    End Sub
    ''' <summary>
    ''' mdlMenu.ShowForm returns at least two strings: index 0 becomes the new button's Name (its
    ''' key) and index 1 its caption. An empty caption means no button is added, so a screen can be
    ''' opened without gaining a strip button.
    ''' </summary>
    Private Sub showForm(ByVal strFormName As String)
        Dim sttTemp() As String
        ' This local, left as Nothing, is handed to mdlMenu.ShowForm; inside this method it hides
        ' the frmMenu default instance used elsewhere in the form.
        Dim frmMenu As frmMenu = Nothing

        sttTemp = mdlMenu.ShowForm(strFormName, Me, frmMenu)
        If sttTemp(1) <> "" Then
            AddPanel(sttTemp(1), sttTemp(0))
        End If
    End Sub
    ''' <summary>
    ''' Asks OK/Cancel; on OK it closes this window, then the login splash and main forms.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Dim dResult As DialogResult
        dResult = MsgBox(clsYesNo.strClsYesNoClose, MsgBoxStyle.OkCancel, EPSLibrary.strErrorMsgTitle)
        If dResult = Windows.Forms.DialogResult.OK Then
            ' Must be set before Me.Close, because Close raises FormClosing at once and the flag
            ' is checked there to skip the second prompt.
            blnShowCloseApplicationMsg = True
            Me.Close()
            frmSplashLogin.Close()
            frmEPSmain.Close()
        End If
    End Sub
    ''' <summary>
    ''' Covers close paths not started from the Exit item, such as the title-bar button. No cancels
    ''' the close and leaves the window open; Yes lets it close and also closes the login splash and
    ''' frmEPSmain. When the flag is already True, the close proceeds with no prompt.
    ''' </summary>
    Private Sub frmMDI_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If blnShowCloseApplicationMsg = False Then
            If MessageBox.Show(clsYesNo.strClsYesNoClose, EPSLibrary.strErrorMsgTitle, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            Else
                frmSplashLogin.Close()
                frmEPSmain.Close()
            End If
        End If
    End Sub

    Private Sub frmMDI_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim sqlStr As String
        Dim dtblTemp As DataTable
        Dim shrTitleShareId As Short
        Dim intYearCount As Integer

        ' The help file is expected in the executable's folder; the About help command reads this
        ' namespace when it opens the help.
        finEPSHelp.HelpNamespace = Application.StartupPath & "\finEPS Offline Help.chm"
        finEPSHelp.SetHelpString(Me, "Welcome to FinEPS offline help")

        ' Only the first row of Systems is read, so the table is expected to hold at least one
        ' row; its columns feed dtCutOffDate, the share type id and the year range intMinYear to
        ' intMaxYear.
        sqlStr = "SELECT DeleteCutOffDate, TypeOfShareId, minyear, maxyear FROM Systems"
        dtblTemp = clsLibrary.dtblMain(sqlStr)
        With dtblTemp
            dtCutOffDate = .Rows(0).Item("DeleteCutOffDate")

            shrTitleShareId = .Rows(0).Item("TypeOfShareId")
            intMinYear = .Rows(0).Item("minyear")
            intMaxYear = .Rows(0).Item("maxyear")
        End With

        ' Turns the stored share type id into the label kept in dtCutOffType: the BonusIssueID
        ' constant gives "Bonus Issue", 4 gives "Share Split", 5 "Reverse Share Split" and 8
        ' "Right Issue". Any other id leaves dtCutOffType holding whatever it held before.
        If shrTitleShareId = CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID Then
            dtCutOffType = "Bonus Issue"
        ElseIf shrTitleShareId = 4 Then
            dtCutOffType = "Share Split"
        ElseIf shrTitleShareId = 5 Then
            dtCutOffType = "Reverse Share Split"
        ElseIf shrTitleShareId = 8 Then
            dtCutOffType = "Right Issue"
        End If

        ' A count above zero gives the full permission-driven menu; zero or less limits the user
        ' to the financial-year, backup, restore, delete-company and user security items.
        intYearCount = getTotalAmountOffFinancialYear()

        If intYearCount > 0 Then
            'User Menu
            enabledMenu()
        Else
            'User Menu
            enabledFinancialMenuOnly()
        End If


        intFiscalYearCount = intYearCount
    End Sub

    ''' <summary>
    ''' Walks every permission row in dtLoginAction: a row whose ViewAction is False disables its
    ''' item and clears its flag, any other row enables it and sets the flag. Form codes not named
    ''' in the Select Case are ignored, and when a code appears in more than one row the last row
    ''' wins. mmcont then derives the parent menus from the flags.
    ''' </summary>
    Public Sub enabledMenu()
        For Each r As DataRow In dtLoginAction.Rows
            Dim ID As String = r("formCode")
            ' The denial branch disables with no edition check, so an item denied here stays off
            ' in both editions.
            If r("ViewAction") = False Then

                Select Case ID
                    Case "FinancialYear"
                        FiscalYearSetupToolStripMenuItem1.Enabled = False
                        blnFinancialYr = False

                    Case "CompanyProfile"
                        CompanyProfileToolStripMenuItem.Enabled = False
                        blnCompany = False

                    Case "SubCategory"
                        SubCategoryOfSecuritiesSetupToolStripMenuItem.Enabled = False
                        blnSub = False

                    Case "System"
                        SystemSettingToolStripMenuItem.Enabled = False
                        blnSysSetting = False

                    Case "SysStgforImpactofBonusElement"
                        SystemSettingForImpactOfBonusElementToolStripMenuItem1.Enabled = False
                        blnImpact = False

                    Case "DataLock"
                        DataLockToolStripMenuItem1.Enabled = False
                        blnDtLock = False

                    Case "SysBackup"
                        SystemBackUpToolStripMenuItem1.Enabled = False
                        blnBackup = False

                    Case "SysRestore"
                        SystemRestoreToolStripMenuItem1.Enabled = False
                        blnRestore = False

                    Case "DeleteComp"
                        DeleteCompanyToolStripMenuItem.Enabled = False
                        blnDelComp = False

                    Case "UserGroup"
                        UserGroupSetupToolStripMenuItem.Enabled = False
                        blnUserGroup = False

                    Case "UserSetup"
                        UserSetupToolStripMenuItem1.Enabled = False
                        blnUser = False

                    Case "FullMrkPrice"
                        FullMarketPriceToolStripMenuItem3.Enabled = False
                        blnFMP = False

                    Case "BonusIssue"
                        BonusIssueToolStripMenuItem2.Enabled = False
                        blnBI = False

                    Case "ShareBuyback"
                        ShareBuyBackToolStripMenuItem2.Enabled = False
                        blnSBB = False

                    Case "ShareSplit"
                        ShareSplitToolStripMenuItem2.Enabled = False
                        blnSP = False

                    Case "ReverseSSplit"
                        ReverseShareSplitToolStripMenuItem2.Enabled = False
                        blnRSP = False

                    Case "Acquisition"
                        BizCombinationAcquisitionToolStripMenuItem2.Enabled = False
                        blnAcquisition = False

                    Case "RightIssue"
                        RightIssueToolStripMenuItem2.Enabled = False
                        blnRI = False

                    Case "ConPrefShare"
                        IssueOfConvertiblePreferenceShareToolStripMenuItem1.Enabled = False
                        blnIssuePref = False

                    Case "NonPrefShare"
                        IssueOfNonConvertiblePreferenceShareToolStripMenuItem.Enabled = False
                        blnIssueNonConvPref = False

                    Case "IssueLs"
                        IssueOfConvertibleLoanStockToolStripMenuItem4.Enabled = False
                        blnIssueLS = False

                    Case "IssueOp"
                        IssueOfConvertibleOptionToolStripMenuItem5.Enabled = False
                        blnIssueOp = False

                    Case "IssueWr"
                        IssueOfConvertibleWarrantToolStripMenuItem2.Enabled = False
                        blnIssueWR = False

                    Case "PrefConvert"
                        PreferenceShareToOrdinaryShareConversionToolStripMenuItem2.Enabled = False
                        blnConversionPref = False

                    Case "PrefRedempt"
                        PreferenceShareRedemptionToolStripMenuItem.Enabled = False
                        blnPrefRedemp = False

                    Case "LSConvert"
                        LoanStockToOrdinaryShareConversionToolStripMenuItem2.Enabled = False
                        blnConvLS = False

                    Case "LSRedempt"
                        LoanStockRedemptionToolStripMenuItem.Enabled = False
                        blnLSRedemp = False

                    Case "OpConvert"
                        OptionToOrdinaryShareConversionToolStripMenuItem2.Enabled = False
                        blnConvOp = False

                    ' The option redemption item records its state in blnOpLapse rather than a
                    ' flag of its own name.
                    Case "OpRedemp"
                        OptionRedemptionToolStripMenuItem.Enabled = False
                        blnOpLapse = False

                    Case "WrConvert"
                        WarrantToOrdinaryShareConversionToolStripMenuItem2.Enabled = False
                        blnConvWr = False

                    Case "WrLapse"
                        WarrantLapseToolStripMenuItem.Enabled = False
                        blnWrLapse = False

                    Case "PayDiv"
                        PayDividendScheduleToolStripMenuItem.Enabled = False
                        blnPayDividend = False

                    Case "ProLossDataEntry"
                        ProfitAndLossDataEntryToolStripMenuItem.Enabled = False
                        blnProfit = False

                    Case "Adjustment"
                        OtherEPSAdjustmentsOnEarningsToolStripMenuItem.Enabled = False
                        blnAdjustment = False

                    Case "MrkPrice"
                        MarketPriceSetupToolStripMenuItem.Enabled = False
                        blnMarketPrice = False

                    Case "EPSReport"
                        EarningPerShareReportToolStripMenuItem.Enabled = False
                        blnEPSReport = False

                    Case "MarketPriceReport"
                        MarketPriceListingReportToolStripMenuItem.Enabled = False
                        blnMrkPriceReport = False

                    Case "ExerciseReport"
                        DetailsOfOptionWarrantsExercisedToolStripMenuItem.Enabled = False
                        blnExerciseReport = False

                    Case "MovementReport"
                        MovementsInOptionWarrantToolStripMenuItem.Enabled = False
                        blnMovementReport = False

                    Case "OtherListingReport"
                        FinEPSOtherListingReportToolStripMenuItem.Enabled = False
                        blnOtherListing = False
                End Select

            Else


                Select Case ID
                    Case "FinancialYear"
                        FiscalYearSetupToolStripMenuItem1.Enabled = True
                        blnFinancialYr = True

                    Case "CompanyProfile"
                        CompanyProfileToolStripMenuItem.Enabled = True
                        blnCompany = True

                    Case "SubCategory"
                        SubCategoryOfSecuritiesSetupToolStripMenuItem.Enabled = True
                        blnSub = True

                    Case "System"
                        SystemSettingToolStripMenuItem.Enabled = True
                        blnSysSetting = True

                    Case "SysStgforImpactofBonusElement"
                        SystemSettingForImpactOfBonusElementToolStripMenuItem1.Enabled = True
                        blnImpact = True

                    Case "DataLock"
                        DataLockToolStripMenuItem1.Enabled = True
                        blnDtLock = True

                    Case "SysBackup"
                        SystemBackUpToolStripMenuItem1.Enabled = True
                        blnBackup = True

                    Case "SysRestore"
                        SystemRestoreToolStripMenuItem1.Enabled = True
                        blnRestore = True

                    Case "DeleteComp"
                        DeleteCompanyToolStripMenuItem.Enabled = True
                        blnDelComp = True

                    Case "UserGroup"
                        UserGroupSetupToolStripMenuItem.Enabled = True
                        blnUserGroup = True

                    Case "UserSetup"
                        UserSetupToolStripMenuItem1.Enabled = True
                        blnUser = True

                    Case "FullMrkPrice"
                        FullMarketPriceToolStripMenuItem3.Enabled = True
                        blnFMP = True

                    Case "BonusIssue"
                        BonusIssueToolStripMenuItem2.Enabled = True
                        blnBI = True

                    Case "ShareBuyback"
                        ShareBuyBackToolStripMenuItem2.Enabled = True
                        blnSBB = True

                    Case "ShareSplit"
                        ShareSplitToolStripMenuItem2.Enabled = True
                        blnSP = True

                    Case "ReverseSSplit"
                        ReverseShareSplitToolStripMenuItem2.Enabled = True
                        blnRSP = True

                    Case "Acquisition"
                        BizCombinationAcquisitionToolStripMenuItem2.Enabled = True
                        blnAcquisition = True

                    Case "RightIssue"
                        RightIssueToolStripMenuItem2.Enabled = True
                        blnRI = True

                    ' From here, several issue, conversion, redemption and lapse items need both
                    ' the view permission and EPSLibrary.blnProfessionalEdition; without the
                    ' edition they are switched off even when the row allows viewing.
                    Case "ConPrefShare"
                        'Available only for Professional Edtion
                        If EPSLibrary.blnProfessionalEdition = True Then
                            IssueOfConvertiblePreferenceShareToolStripMenuItem1.Enabled = True
                            blnIssuePref = True
                        Else
                            IssueOfConvertiblePreferenceShareToolStripMenuItem1.Enabled = False
                            blnIssuePref = False
                        End If

                    Case "NonPrefShare"
                        If EPSLibrary.blnProfessionalEdition = True Then
                            IssueOfNonConvertiblePreferenceShareToolStripMenuItem.Enabled = True
                            blnIssueNonConvPref = True
                        Else
                            IssueOfNonConvertiblePreferenceShareToolStripMenuItem.Enabled = False
                            blnIssueNonConvPref = False
                        End If

                    Case "IssueLs"
                        If EPSLibrary.blnProfessionalEdition = True Then
                            IssueOfConvertibleLoanStockToolStripMenuItem4.Enabled = True
                            blnIssueLS = True
                        Else
                            IssueOfConvertibleLoanStockToolStripMenuItem4.Enabled = False
                            blnIssueLS = False
                        End If

                    ' Option issue, conversion and redemption are enabled on permission alone,
                    ' with no edition check, unlike the warrant and loan stock items.
                    Case "IssueOp"
                        IssueOfConvertibleOptionToolStripMenuItem5.Enabled = True
                        blnIssueOp = True

                    Case "IssueWr"
                        If EPSLibrary.blnProfessionalEdition = True Then
                            IssueOfConvertibleWarrantToolStripMenuItem2.Enabled = True
                            blnIssueWR = True
                        Else
                            IssueOfConvertibleWarrantToolStripMenuItem2.Enabled = False
                            blnIssueWR = False
                        End If


                    Case "PrefConvert"
                        If EPSLibrary.blnProfessionalEdition = True Then
                            PreferenceShareToOrdinaryShareConversionToolStripMenuItem2.Enabled = True
                            blnConversionPref = True
                        Else
                            PreferenceShareToOrdinaryShareConversionToolStripMenuItem2.Enabled = False
                            blnConversionPref = False
                        End If


                    Case "PrefRedempt"
                        If EPSLibrary.blnProfessionalEdition = True Then
                            PreferenceShareRedemptionToolStripMenuItem.Enabled = True
                            blnPrefRedemp = True
                        Else
                            PreferenceShareRedemptionToolStripMenuItem.Enabled = False
                            blnPrefRedemp = False
                        End If

                    Case "LSConvert"
                        If EPSLibrary.blnProfessionalEdition = True Then
                            LoanStockToOrdinaryShareConversionToolStripMenuItem2.Enabled = True
                            blnConvLS = True
                        Else
                            LoanStockToOrdinaryShareConversionToolStripMenuItem2.Enabled = False
                            blnConvLS = False
                        End If

                    Case "LSRedempt"
                        If EPSLibrary.blnProfessionalEdition = True Then
                            LoanStockRedemptionToolStripMenuItem.Enabled = True
                            blnLSRedemp = True
                        Else
                            LoanStockRedemptionToolStripMenuItem.Enabled = False
                            blnLSRedemp = False
                        End If
                    Case "OpConvert"
                        OptionToOrdinaryShareConversionToolStripMenuItem2.Enabled = True
                        blnConvOp = True

                    Case "OpRedemp"
                        OptionRedemptionToolStripMenuItem.Enabled = True
                        blnOpLapse = True

                    Case "WrConvert"
                        If EPSLibrary.blnProfessionalEdition = True Then
                            WarrantToOrdinaryShareConversionToolStripMenuItem2.Enabled = True
                            blnConvWr = True
                        Else
                            WarrantToOrdinaryShareConversionToolStripMenuItem2.Enabled = False
                            blnConvWr = False
                        End If
                    Case "WrLapse"
                        If EPSLibrary.blnProfessionalEdition = True Then
                            WarrantLapseToolStripMenuItem.Enabled = True
                            blnWrLapse = True
                        Else
                            WarrantLapseToolStripMenuItem.Enabled = False
                            blnWrLapse = False
                        End If

                    Case "PayDiv"
                        PayDividendScheduleToolStripMenuItem.Enabled = True
                        blnPayDividend = True

                    Case "ProLossDataEntry"
                        ProfitAndLossDataEntryToolStripMenuItem.Enabled = True
                        blnProfit = True

                    Case "Adjustment"
                        OtherEPSAdjustmentsOnEarningsToolStripMenuItem.Enabled = True
                        blnAdjustment = True

                    ' blnMarketPrice is one of the four flags mmcont checks for the Transaction
                    ' menu.
                    Case "MrkPrice"
                        MarketPriceSetupToolStripMenuItem.Enabled = True
                        blnMarketPrice = True

                    Case "EPSReport"
                        EarningPerShareReportToolStripMenuItem.Enabled = True
                        blnEPSReport = True

                    Case "MarketPriceReport"
                        MarketPriceListingReportToolStripMenuItem.Enabled = True
                        blnMrkPriceReport = True

                    Case "ExerciseReport"
                        DetailsOfOptionWarrantsExercisedToolStripMenuItem.Enabled = True
                        blnExerciseReport = True

                    Case "MovementReport"
                        MovementsInOptionWarrantToolStripMenuItem.Enabled = True
                        blnMovementReport = True

                    Case "OtherListingReport"
                        FinEPSOtherListingReportToolStripMenuItem.Enabled = True
                        blnOtherListing = True
                End Select

            End If


        Next

        ' mmcont has to run after the loop, since every parent menu is computed from the flags the
        ' loop has just set.
        mmcont()
    End Sub

    ''' <summary>
    ''' Only six form codes are honoured from dtLoginAction here, FinancialYear, SysBackup,
    ''' SysRestore, DeleteComp, UserGroup and UserSetup, each following ViewAction as in
    ''' enabledMenu. Every other item is then forced off regardless of its permission row.
    ''' </summary>
    Public Sub enabledFinancialMenuOnly()
        For Each r As DataRow In dtLoginAction.Rows
            Dim ID As String = r("formCode")
            If r("ViewAction") = False Then
                Select Case ID
                    Case "FinancialYear"
                        FiscalYearSetupToolStripMenuItem1.Enabled = False
                        blnFinancialYr = False
                    Case "SysBackup"
                        SystemBackUpToolStripMenuItem1.Enabled = False
                        blnBackup = False

                    Case "SysRestore"
                        SystemRestoreToolStripMenuItem1.Enabled = False
                        blnRestore = False

                    Case "DeleteComp"
                        DeleteCompanyToolStripMenuItem.Enabled = False
                        blnDelComp = False

                    Case "UserGroup"
                        UserGroupSetupToolStripMenuItem.Enabled = False
                        blnUserGroup = False

                    Case "UserSetup"
                        UserSetupToolStripMenuItem1.Enabled = False
                        blnUser = False
                End Select
            Else
                Select Case ID
                    Case "FinancialYear"
                        FiscalYearSetupToolStripMenuItem1.Enabled = True
                        blnFinancialYr = True
                    Case "SysBackup"
                        SystemBackUpToolStripMenuItem1.Enabled = True
                        blnBackup = True

                    Case "SysRestore"
                        SystemRestoreToolStripMenuItem1.Enabled = True
                        blnRestore = True

                    Case "DeleteComp"
                        DeleteCompanyToolStripMenuItem.Enabled = True
                        blnDelComp = True

                    Case "UserGroup"
                        UserGroupSetupToolStripMenuItem.Enabled = True
                        blnUserGroup = True

                    Case "UserSetup"
                        UserSetupToolStripMenuItem1.Enabled = True
                        blnUser = True

                End Select

            End If
        Next

        ' These are switched off after the loop so no permission row can re-enable them, and their
        ' flags are cleared so mmcont disables the Issuance, Activities, Transaction and View
        ' menus.
        CompanyProfileToolStripMenuItem.Enabled = False
        blnCompany = False

        SubCategoryOfSecuritiesSetupToolStripMenuItem.Enabled = False
        blnSub = False

        SystemSettingToolStripMenuItem.Enabled = False
        blnSysSetting = False

        SystemSettingForImpactOfBonusElementToolStripMenuItem1.Enabled = False
        blnImpact = False

        DataLockToolStripMenuItem1.Enabled = False
        blnDtLock = False

        FullMarketPriceToolStripMenuItem3.Enabled = False
        blnFMP = False

        BonusIssueToolStripMenuItem2.Enabled = False
        blnBI = False

        ShareBuyBackToolStripMenuItem2.Enabled = False
        blnSBB = False

        ShareSplitToolStripMenuItem2.Enabled = False
        blnSP = False

        ReverseShareSplitToolStripMenuItem2.Enabled = False
        blnRSP = False

        BizCombinationAcquisitionToolStripMenuItem2.Enabled = False
        blnAcquisition = False

        RightIssueToolStripMenuItem2.Enabled = False
        blnRI = False

        IssueOfConvertiblePreferenceShareToolStripMenuItem1.Enabled = False
        blnIssuePref = False

        IssueOfNonConvertiblePreferenceShareToolStripMenuItem.Enabled = False
        blnIssueNonConvPref = False


        IssueOfConvertibleLoanStockToolStripMenuItem4.Enabled = False
        blnIssueLS = False

        IssueOfConvertibleOptionToolStripMenuItem5.Enabled = False
        blnIssueOp = False

        IssueOfConvertibleWarrantToolStripMenuItem2.Enabled = False
        blnIssueWR = False

        PreferenceShareToOrdinaryShareConversionToolStripMenuItem2.Enabled = False
        blnConversionPref = False

        PreferenceShareRedemptionToolStripMenuItem.Enabled = False
        blnPrefRedemp = False

        LoanStockToOrdinaryShareConversionToolStripMenuItem2.Enabled = False
        blnConvLS = False

        LoanStockRedemptionToolStripMenuItem.Enabled = False
        blnLSRedemp = False

        OptionToOrdinaryShareConversionToolStripMenuItem2.Enabled = False
        blnConvOp = False

        OptionRedemptionToolStripMenuItem.Enabled = False
        blnOpLapse = False

        WarrantToOrdinaryShareConversionToolStripMenuItem2.Enabled = False
        blnConvWr = False

        WarrantLapseToolStripMenuItem.Enabled = False
        blnWrLapse = False

        PayDividendScheduleToolStripMenuItem.Enabled = False
        blnPayDividend = False

        ProfitAndLossDataEntryToolStripMenuItem.Enabled = False
        blnProfit = False

        OtherEPSAdjustmentsOnEarningsToolStripMenuItem.Enabled = False
        blnAdjustment = False

        MarketPriceSetupToolStripMenuItem.Enabled = False
        blnMarketPrice = False

        EarningPerShareReportToolStripMenuItem.Enabled = False
        blnEPSReport = False

        MarketPriceListingReportToolStripMenuItem.Enabled = False
        blnMrkPriceReport = False

        DetailsOfOptionWarrantsExercisedToolStripMenuItem.Enabled = False
        blnExerciseReport = False

        MovementsInOptionWarrantToolStripMenuItem.Enabled = False
        blnMovementReport = False

        FinEPSOtherListingReportToolStripMenuItem.Enabled = False
        blnOtherListing = False

        ' With only the six honoured flags possibly True, mmcont can enable at most the Setup menu
        ' with its Tools and Securities submenus; System Preferences stays off.
        mmcont()
    End Sub

    ''' <summary>
    ''' A parent menu is enabled when at least one child flag is True and disabled only when all are
    ''' False, with the result kept in a group flag where a later test needs it. Order matters:
    ''' blnSysPreference, blnTools and blnSecurities come before Setup2, the share-type flags before
    ''' Issuance, and the four conversion flags before Activities2. Example: if only blnDtLock is
    ''' True, System Preferences is enabled, blnSysPreference becomes True, and Setup2 is enabled
    ''' though the other Setup items are off.
    ''' </summary>
    Private Sub mmcont()
        If blnSysSetting = False And blnImpact = False And blnDtLock = False Then
            SystemPreferencesToolStripMenuItem.Enabled = False
            blnSysPreference = False
        Else
            SystemPreferencesToolStripMenuItem.Enabled = True
            blnSysPreference = True
        End If

        If blnBackup = False And blnRestore = False And blnDelComp = False Then
            ToolsToolStripMenuItem.Enabled = False
            blnTools = False
        Else
            ToolsToolStripMenuItem.Enabled = True
            blnTools = True
        End If

        If blnUserGroup = False And blnUser = False Then
            SecuritiesToolStripMenuItem1.Enabled = False
            blnSecurities = False
        Else
            SecuritiesToolStripMenuItem1.Enabled = True
            blnSecurities = True

        End If

        If blnFinancialYr = False And blnCompany = False And blnSub = False And blnSysPreference = False And blnTools = False And blnSecurities = False Then
            Setup2ToolStripMenuItem.Enabled = False
        Else
            Setup2ToolStripMenuItem.Enabled = True
        End If

        If blnFMP = False And blnBI = False And blnSBB = False And blnSP = False And blnRSP = False And blnAcquisition = False And blnRI = False Then
            OrdinaryShareIssueToolStripMenuItem.Enabled = False
            blnOrd = False
        Else
            OrdinaryShareIssueToolStripMenuItem.Enabled = True
            blnOrd = True
        End If

        If blnIssuePref = False And blnIssueNonConvPref = False Then
            PreferenceShareToolStripMenuItem1.Enabled = False
            blnPrefShare = False
        Else
            PreferenceShareToolStripMenuItem1.Enabled = True
            blnPrefShare = True
        End If

        ' The loan stock, option and warrant submenus under Issuance each have a single child
        ' flag, so each simply follows it.
        If blnIssueLS = False Then
            LoanStockToolStripMenuItem2.Enabled = False
            blnLS = False
        Else
            LoanStockToolStripMenuItem2.Enabled = True
            blnLS = True
        End If

        If blnIssueOp = False Then
            OptionToolStripMenuItem3.Enabled = False
            blnOption = False
        Else
            OptionToolStripMenuItem3.Enabled = True
            blnOption = True
        End If

        If blnIssueWR = False Then
            WarrantToolStripMenuItem3.Enabled = False
            blnWarrant = False
        Else
            WarrantToolStripMenuItem3.Enabled = True
            blnWarrant = True
        End If

        If blnOrd = False And blnPrefShare = False And blnLS = False And blnOption = False And blnWarrant = False Then
            IssuanceToolStripMenuItem.Enabled = False

        Else
            IssuanceToolStripMenuItem.Enabled = True

        End If

        If blnConversionPref = False And blnPrefRedemp = False Then
            PreferenceShareToolStripMenuItem2.Enabled = False
            blnConvPref = False
        Else
            PreferenceShareToolStripMenuItem2.Enabled = True
            blnConvPref = True
        End If

        If blnConvLS = False And blnLSRedemp = False Then
            ' This item is governed by the loan stock conversion and redemption flags.
            IssueOfConvertibleLoanStocToolStripMenuItem.Enabled = False
            blnConversionLS = False
        Else
            IssueOfConvertibleLoanStocToolStripMenuItem.Enabled = True
            blnConversionLS = True
        End If

        If blnConvOp = False And blnOpLapse = False Then
            OptionToolStripMenuItem4.Enabled = False
            blnOpConversion = False
        Else
            OptionToolStripMenuItem4.Enabled = True
            blnOpConversion = True
        End If

        If blnConvWr = False And blnWrLapse = False Then
            WarrantToolStripMenuItem4.Enabled = False
            blnWrConversion = False
        Else
            WarrantToolStripMenuItem4.Enabled = True
            blnWrConversion = True
        End If

        If blnConvPref = False And blnConversionLS = False And blnOpConversion = False And blnWrConversion = False Then
            Activities2ToolStripMenuItem.Enabled = False

        Else
            Activities2ToolStripMenuItem.Enabled = True

        End If

        ' The Transaction menu follows the dividend, profit, adjustment and market price flags.
        If blnPayDividend = False And blnProfit = False And blnAdjustment = False And blnMarketPrice = False Then
            TransactionToolStripMenuItem.Enabled = False

        Else
            TransactionToolStripMenuItem.Enabled = True

        End If

        If blnEPSReport = False And blnExerciseReport = False And blnMrkPriceReport = False And blnMovementReport = False And blnOtherListing = False Then
            ViewMenu.Enabled = False

        Else
            ViewMenu.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' strFormname becomes the caption and sKey the button's Name, which button_Click matches
    ''' against MdiChildren names, so sKey must equal the child form's Name for the button to switch
    ''' to it. Buttons fill left to right and wrap to a new row when the next one would start within
    ''' 200 pixels of the form's right edge.
    ''' </summary>
    Public Sub AddPanel(ByVal strFormname As String, ByVal sKey As String)
        Dim iPos As Integer

        ' intCounter is the 1-based slot of the new button in the current row; it is advanced
        ' before the button is built.
        intCounter = intCounter + 1
        Dim btnDynamic As New RadioButton
        With btnDynamic

            ' An empty key returns before the button is styled, placed or added to pnlMain.
            If sKey = "" Then
                Exit Sub
            End If

            ' Appearance.Button draws the radio button as a push button that stays pressed while
            ' Checked; RadioButtons in the same container check exclusively, so only one strip
            ' button shows as pressed at a time.
            .Appearance = Appearance.Button
            .UseVisualStyleBackColor = True
            .Name = sKey
            .Text = strFormname
            ' A new Font for each button, released by the close-all handler when the strip is
            ' cleared.
            .Font = New Font("Tahoma", 7)
            .TextAlign = ContentAlignment.MiddleCenter
            .Tag = ""
            .FlatStyle = FlatStyle.Popup

            AddHandler btnDynamic.Click, AddressOf button_Click

        End With

        ' Wrap test on the new button's left edge. Example: with a button Width of 100,
        ' DisplayRectangle.X of 0 and a form 600 wide, the fifth button would start at 4 * 103 + 1
        ' = 413, which is at least 600 - 200 = 400, so intCounter resets to 1 and intRow goes up
        ' by one.
        If ((intCounter - 1) * (btnDynamic.Width + 3) + 1) + pnlMain.DisplayRectangle.X >= Me.Width - 200 Then
            intCounter = 1
            intRow = intRow + 1
        End If
        ' Rows are stacked by button height, one pixel below the panel top; continuing the
        ' example, that fifth button lands at x = 1 on the second row, with y = Height + 1.
        iPos = intRow * btnDynamic.Height + 1

        btnDynamic.Location = New System.Drawing.Point((intCounter - 1) * (btnDynamic.Width + 3) + 1 + pnlMain.DisplayRectangle.X, iPos)
        pnlMain.Controls.Add(btnDynamic)
        ' Checking the new button marks it as the current screen and unchecks the previous one;
        ' this raises CheckedChanged, not Click, so button_Click does not run here.
        btnDynamic.Checked = True

    End Sub

    ''' <summary>
    ''' The Home button activates the frmMenu home screen; any other button activates and raises the
    ''' first MDI child whose Name matches its own, after pointing the help keyword at that child
    ''' through helpFileName. If that screen has been closed, no child matches and nothing happens.
    ''' </summary>
    Private Sub button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        Dim rd As RadioButton
        rd = CType(sender, RadioButton)
        ' An auto-checking RadioButton becomes Checked before its Click event fires, so this test
        ' passes for ordinary user clicks.
        If rd.Checked = True Then
            If rd IsNot Nothing Then
                If rd.Name = "Home" Then
                    frmMenu.Activate()
                    finEPSHelp.SetHelpKeyword(Me, "Welcome to FinEPS offline help")
                Else
                    For i = 0 To MdiChildren.Length - 1
                        If MdiChildren(i).Name = rd.Name Then
                            ' The keyword is set before activation so the help command opens the
                            ' page for the screen being brought forward.
                            finEPSHelp.SetHelpKeyword(Me, helpFileName(MdiChildren(i)))
                            MdiChildren(i).Activate()
                            MdiChildren(i).BringToFront()
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Normal is chosen only when the working area is both under 1024 wide and under 768 high, for
    ''' example 800 by 600; a 1000 by 800 area, small in one direction only, still gets Maximized.
    ''' </summary>
    Private Sub checkScreenResolution()
        If Screen.PrimaryScreen.WorkingArea.Width < 1024 And Screen.PrimaryScreen.WorkingArea.Height < 768 Then
            Me.WindowState = FormWindowState.Normal
        Else
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    ''' <summary>
    ''' Shown runs after Load, so the menus are already set when clsMenu.createMenu fills
    ''' frmMenu.TabMenu from this form. The home screen is sized to the window less the menu strip
    ''' and a fixed margin: with this form 768 high and a 24-pixel menu strip, it gets 768 - 24 - 65
    ''' = 679 pixels of height.
    ''' </summary>
    Private Sub frmMDI_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        clsMenu.createMenu(frmMenu.TabMenu, Me)
        With frmMenu
            .Height = Me.Height - MenuStrip.Height - 65
            .Width = Me.Width - 12
            ' MdiParent is assigned before Show so the home screen opens inside this window; the
            ' close-all handler then keeps it open by its Name.
            .MdiParent = Me
            .Show()
        End With
        ' The Home button takes the first slot; button_Click treats the key "Home" specially and
        ' activates frmMenu instead of searching the children.
        AddPanel("Home", "Home")
    End Sub
End Class
