<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMDI
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.Setup2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FiscalYearSetupToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompanyProfileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubCategoryOfSecuritiesSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SystemPreferencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SystemSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SystemSettingForImpactOfBonusElementToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataLockToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SystemBackUpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SystemRestoreToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteCompanyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SecuritiesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserGroupSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserSetupToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IssuanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrdinaryShareIssueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FullMarketPriceToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BonusIssueToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShareBuyBackToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShareSplitToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReverseShareSplitToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BizCombinationAcquisitionToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RightIssueToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreferenceShareToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IssueOfConvertiblePreferenceShareToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IssueOfNonConvertiblePreferenceShareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoanStockToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IssueOfConvertibleLoanStockToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IssueOfConvertibleOptionToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WarrantToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IssueOfConvertibleWarrantToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Activities2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreferenceShareToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreferenceShareToOrdinaryShareConversionToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreferenceShareRedemptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IssueOfConvertibleLoanStocToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoanStockToOrdinaryShareConversionToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoanStockRedemptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionToOrdinaryShareConversionToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionRedemptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WarrantToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WarrantToOrdinaryShareConversionToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WarrantLapseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransactionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PayDividendScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProfitAndLossDataEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OtherEPSAdjustmentsOnEarningsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarketPriceSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DailyMarketPriceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataInputByDateRangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.EarningPerShareReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarketPriceListingReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetailsOfOptionWarrantsExercisedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MovementsInOptionWarrantToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FinEPSOtherListingReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HowToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutFinEPSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.finEPSHelp = New System.Windows.Forms.HelpProvider()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Setup2ToolStripMenuItem, Me.IssuanceToolStripMenuItem, Me.Activities2ToolStripMenuItem, Me.TransactionToolStripMenuItem, Me.ViewMenu, Me.ViewToolStripMenuItem, Me.WindowsMenu, Me.HelpMenu, Me.ExitToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.MdiWindowListItem = Me.WindowsMenu
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1018, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'Setup2ToolStripMenuItem
        '
        Me.Setup2ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FiscalYearSetupToolStripMenuItem1, Me.CompanyProfileToolStripMenuItem, Me.SubCategoryOfSecuritiesSetupToolStripMenuItem, Me.ToolStripSeparator3, Me.SystemPreferencesToolStripMenuItem, Me.ToolStripSeparator1, Me.ToolsToolStripMenuItem, Me.ToolStripSeparator2, Me.SecuritiesToolStripMenuItem1})
        Me.Setup2ToolStripMenuItem.Name = "Setup2ToolStripMenuItem"
        Me.Setup2ToolStripMenuItem.Size = New System.Drawing.Size(47, 20)
        Me.Setup2ToolStripMenuItem.Text = "&Setup"
        '
        'FiscalYearSetupToolStripMenuItem1
        '
        Me.FiscalYearSetupToolStripMenuItem1.Name = "FiscalYearSetupToolStripMenuItem1"
        Me.FiscalYearSetupToolStripMenuItem1.Size = New System.Drawing.Size(237, 22)
        Me.FiscalYearSetupToolStripMenuItem1.Text = "Financial Year Setup"
        '
        'CompanyProfileToolStripMenuItem
        '
        Me.CompanyProfileToolStripMenuItem.Name = "CompanyProfileToolStripMenuItem"
        Me.CompanyProfileToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.CompanyProfileToolStripMenuItem.Text = "Company Profile"
        '
        'SubCategoryOfSecuritiesSetupToolStripMenuItem
        '
        Me.SubCategoryOfSecuritiesSetupToolStripMenuItem.Name = "SubCategoryOfSecuritiesSetupToolStripMenuItem"
        Me.SubCategoryOfSecuritiesSetupToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.SubCategoryOfSecuritiesSetupToolStripMenuItem.Text = "Subcategories Of Securities Setup"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(234, 6)
        '
        'SystemPreferencesToolStripMenuItem
        '
        Me.SystemPreferencesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SystemSettingToolStripMenuItem, Me.SystemSettingForImpactOfBonusElementToolStripMenuItem1, Me.DataLockToolStripMenuItem1})
        Me.SystemPreferencesToolStripMenuItem.Name = "SystemPreferencesToolStripMenuItem"
        Me.SystemPreferencesToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.SystemPreferencesToolStripMenuItem.Text = "System Preference"
        '
        'SystemSettingToolStripMenuItem
        '
        Me.SystemSettingToolStripMenuItem.Name = "SystemSettingToolStripMenuItem"
        Me.SystemSettingToolStripMenuItem.Size = New System.Drawing.Size(283, 22)
        Me.SystemSettingToolStripMenuItem.Text = "System Settings"
        '
        'SystemSettingForImpactOfBonusElementToolStripMenuItem1
        '
        Me.SystemSettingForImpactOfBonusElementToolStripMenuItem1.Name = "SystemSettingForImpactOfBonusElementToolStripMenuItem1"
        Me.SystemSettingForImpactOfBonusElementToolStripMenuItem1.Size = New System.Drawing.Size(283, 22)
        Me.SystemSettingForImpactOfBonusElementToolStripMenuItem1.Text = "System Setting for impact of Bonus Element"
        '
        'DataLockToolStripMenuItem1
        '
        Me.DataLockToolStripMenuItem1.Name = "DataLockToolStripMenuItem1"
        Me.DataLockToolStripMenuItem1.Size = New System.Drawing.Size(283, 22)
        Me.DataLockToolStripMenuItem1.Text = "Data Lock"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(234, 6)
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SystemBackUpToolStripMenuItem1, Me.SystemRestoreToolStripMenuItem1, Me.DeleteCompanyToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'SystemBackUpToolStripMenuItem1
        '
        Me.SystemBackUpToolStripMenuItem1.Name = "SystemBackUpToolStripMenuItem1"
        Me.SystemBackUpToolStripMenuItem1.Size = New System.Drawing.Size(153, 22)
        Me.SystemBackUpToolStripMenuItem1.Text = "System Back Up"
        '
        'SystemRestoreToolStripMenuItem1
        '
        Me.SystemRestoreToolStripMenuItem1.Name = "SystemRestoreToolStripMenuItem1"
        Me.SystemRestoreToolStripMenuItem1.Size = New System.Drawing.Size(153, 22)
        Me.SystemRestoreToolStripMenuItem1.Text = "System Restore"
        '
        'DeleteCompanyToolStripMenuItem
        '
        Me.DeleteCompanyToolStripMenuItem.Name = "DeleteCompanyToolStripMenuItem"
        Me.DeleteCompanyToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.DeleteCompanyToolStripMenuItem.Text = "Delete Company"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(234, 6)
        '
        'SecuritiesToolStripMenuItem1
        '
        Me.SecuritiesToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UserGroupSetupToolStripMenuItem, Me.UserSetupToolStripMenuItem1})
        Me.SecuritiesToolStripMenuItem1.Name = "SecuritiesToolStripMenuItem1"
        Me.SecuritiesToolStripMenuItem1.Size = New System.Drawing.Size(237, 22)
        Me.SecuritiesToolStripMenuItem1.Text = "Securities Setup"
        '
        'UserGroupSetupToolStripMenuItem
        '
        Me.UserGroupSetupToolStripMenuItem.Name = "UserGroupSetupToolStripMenuItem"
        Me.UserGroupSetupToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.UserGroupSetupToolStripMenuItem.Text = "User Group Setup"
        '
        'UserSetupToolStripMenuItem1
        '
        Me.UserSetupToolStripMenuItem1.Name = "UserSetupToolStripMenuItem1"
        Me.UserSetupToolStripMenuItem1.Size = New System.Drawing.Size(159, 22)
        Me.UserSetupToolStripMenuItem1.Text = "User Setup"
        '
        'IssuanceToolStripMenuItem
        '
        Me.IssuanceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OrdinaryShareIssueToolStripMenuItem, Me.PreferenceShareToolStripMenuItem1, Me.LoanStockToolStripMenuItem2, Me.OptionToolStripMenuItem3, Me.WarrantToolStripMenuItem3})
        Me.IssuanceToolStripMenuItem.Name = "IssuanceToolStripMenuItem"
        Me.IssuanceToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.IssuanceToolStripMenuItem.Text = "&Issuance"
        '
        'OrdinaryShareIssueToolStripMenuItem
        '
        Me.OrdinaryShareIssueToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FullMarketPriceToolStripMenuItem3, Me.BonusIssueToolStripMenuItem2, Me.ShareBuyBackToolStripMenuItem2, Me.ShareSplitToolStripMenuItem2, Me.ReverseShareSplitToolStripMenuItem2, Me.BizCombinationAcquisitionToolStripMenuItem2, Me.RightIssueToolStripMenuItem2})
        Me.OrdinaryShareIssueToolStripMenuItem.Name = "OrdinaryShareIssueToolStripMenuItem"
        Me.OrdinaryShareIssueToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.OrdinaryShareIssueToolStripMenuItem.Text = "Ordinary Share Issue"
        '
        'FullMarketPriceToolStripMenuItem3
        '
        Me.FullMarketPriceToolStripMenuItem3.Name = "FullMarketPriceToolStripMenuItem3"
        Me.FullMarketPriceToolStripMenuItem3.Size = New System.Drawing.Size(280, 22)
        Me.FullMarketPriceToolStripMenuItem3.Text = "Full Market Price"
        '
        'BonusIssueToolStripMenuItem2
        '
        Me.BonusIssueToolStripMenuItem2.Name = "BonusIssueToolStripMenuItem2"
        Me.BonusIssueToolStripMenuItem2.Size = New System.Drawing.Size(280, 22)
        Me.BonusIssueToolStripMenuItem2.Text = "Bonus Issue"
        '
        'ShareBuyBackToolStripMenuItem2
        '
        Me.ShareBuyBackToolStripMenuItem2.Name = "ShareBuyBackToolStripMenuItem2"
        Me.ShareBuyBackToolStripMenuItem2.Size = New System.Drawing.Size(280, 22)
        Me.ShareBuyBackToolStripMenuItem2.Text = "Share Buy Back / Resale of Treasury Share"
        '
        'ShareSplitToolStripMenuItem2
        '
        Me.ShareSplitToolStripMenuItem2.Name = "ShareSplitToolStripMenuItem2"
        Me.ShareSplitToolStripMenuItem2.Size = New System.Drawing.Size(280, 22)
        Me.ShareSplitToolStripMenuItem2.Text = "Share Split"
        '
        'ReverseShareSplitToolStripMenuItem2
        '
        Me.ReverseShareSplitToolStripMenuItem2.Name = "ReverseShareSplitToolStripMenuItem2"
        Me.ReverseShareSplitToolStripMenuItem2.Size = New System.Drawing.Size(280, 22)
        Me.ReverseShareSplitToolStripMenuItem2.Text = "Reverse Share Split"
        '
        'BizCombinationAcquisitionToolStripMenuItem2
        '
        Me.BizCombinationAcquisitionToolStripMenuItem2.Name = "BizCombinationAcquisitionToolStripMenuItem2"
        Me.BizCombinationAcquisitionToolStripMenuItem2.Size = New System.Drawing.Size(280, 22)
        Me.BizCombinationAcquisitionToolStripMenuItem2.Text = "Biz Combination - Acquisition"
        '
        'RightIssueToolStripMenuItem2
        '
        Me.RightIssueToolStripMenuItem2.Name = "RightIssueToolStripMenuItem2"
        Me.RightIssueToolStripMenuItem2.Size = New System.Drawing.Size(280, 22)
        Me.RightIssueToolStripMenuItem2.Text = "Right Issue"
        '
        'PreferenceShareToolStripMenuItem1
        '
        Me.PreferenceShareToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IssueOfConvertiblePreferenceShareToolStripMenuItem1, Me.IssueOfNonConvertiblePreferenceShareToolStripMenuItem})
        Me.PreferenceShareToolStripMenuItem1.Name = "PreferenceShareToolStripMenuItem1"
        Me.PreferenceShareToolStripMenuItem1.Size = New System.Drawing.Size(176, 22)
        Me.PreferenceShareToolStripMenuItem1.Text = "Preference Share"
        '
        'IssueOfConvertiblePreferenceShareToolStripMenuItem1
        '
        Me.IssueOfConvertiblePreferenceShareToolStripMenuItem1.Name = "IssueOfConvertiblePreferenceShareToolStripMenuItem1"
        Me.IssueOfConvertiblePreferenceShareToolStripMenuItem1.Size = New System.Drawing.Size(280, 22)
        Me.IssueOfConvertiblePreferenceShareToolStripMenuItem1.Text = "Issue of Convertible  Preference Share"
        '
        'IssueOfNonConvertiblePreferenceShareToolStripMenuItem
        '
        Me.IssueOfNonConvertiblePreferenceShareToolStripMenuItem.Name = "IssueOfNonConvertiblePreferenceShareToolStripMenuItem"
        Me.IssueOfNonConvertiblePreferenceShareToolStripMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.IssueOfNonConvertiblePreferenceShareToolStripMenuItem.Text = "Issue of Non Convertible Preference Share"
        '
        'LoanStockToolStripMenuItem2
        '
        Me.LoanStockToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IssueOfConvertibleLoanStockToolStripMenuItem4})
        Me.LoanStockToolStripMenuItem2.Name = "LoanStockToolStripMenuItem2"
        Me.LoanStockToolStripMenuItem2.Size = New System.Drawing.Size(176, 22)
        Me.LoanStockToolStripMenuItem2.Text = "Loan Stock"
        '
        'IssueOfConvertibleLoanStockToolStripMenuItem4
        '
        Me.IssueOfConvertibleLoanStockToolStripMenuItem4.Name = "IssueOfConvertibleLoanStockToolStripMenuItem4"
        Me.IssueOfConvertibleLoanStockToolStripMenuItem4.Size = New System.Drawing.Size(226, 22)
        Me.IssueOfConvertibleLoanStockToolStripMenuItem4.Text = "Issue of Convertible Loan Stock"
        '
        'OptionToolStripMenuItem3
        '
        Me.OptionToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IssueOfConvertibleOptionToolStripMenuItem5})
        Me.OptionToolStripMenuItem3.Name = "OptionToolStripMenuItem3"
        Me.OptionToolStripMenuItem3.Size = New System.Drawing.Size(176, 22)
        Me.OptionToolStripMenuItem3.Text = "Option"
        '
        'IssueOfConvertibleOptionToolStripMenuItem5
        '
        Me.IssueOfConvertibleOptionToolStripMenuItem5.Name = "IssueOfConvertibleOptionToolStripMenuItem5"
        Me.IssueOfConvertibleOptionToolStripMenuItem5.Size = New System.Drawing.Size(151, 22)
        Me.IssueOfConvertibleOptionToolStripMenuItem5.Text = " Issue of Option"
        '
        'WarrantToolStripMenuItem3
        '
        Me.WarrantToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IssueOfConvertibleWarrantToolStripMenuItem2})
        Me.WarrantToolStripMenuItem3.Name = "WarrantToolStripMenuItem3"
        Me.WarrantToolStripMenuItem3.Size = New System.Drawing.Size(176, 22)
        Me.WarrantToolStripMenuItem3.Text = "Warrant"
        '
        'IssueOfConvertibleWarrantToolStripMenuItem2
        '
        Me.IssueOfConvertibleWarrantToolStripMenuItem2.Name = "IssueOfConvertibleWarrantToolStripMenuItem2"
        Me.IssueOfConvertibleWarrantToolStripMenuItem2.Size = New System.Drawing.Size(156, 22)
        Me.IssueOfConvertibleWarrantToolStripMenuItem2.Text = "Issue of Warrant"
        '
        'Activities2ToolStripMenuItem
        '
        Me.Activities2ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreferenceShareToolStripMenuItem2, Me.IssueOfConvertibleLoanStocToolStripMenuItem, Me.OptionToolStripMenuItem4, Me.WarrantToolStripMenuItem4})
        Me.Activities2ToolStripMenuItem.Name = "Activities2ToolStripMenuItem"
        Me.Activities2ToolStripMenuItem.Size = New System.Drawing.Size(73, 20)
        Me.Activities2ToolStripMenuItem.Text = "&Conversion"
        '
        'PreferenceShareToolStripMenuItem2
        '
        Me.PreferenceShareToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreferenceShareToOrdinaryShareConversionToolStripMenuItem2, Me.PreferenceShareRedemptionToolStripMenuItem})
        Me.PreferenceShareToolStripMenuItem2.Name = "PreferenceShareToolStripMenuItem2"
        Me.PreferenceShareToolStripMenuItem2.Size = New System.Drawing.Size(158, 22)
        Me.PreferenceShareToolStripMenuItem2.Text = "Preference Share"
        '
        'PreferenceShareToOrdinaryShareConversionToolStripMenuItem2
        '
        Me.PreferenceShareToOrdinaryShareConversionToolStripMenuItem2.Name = "PreferenceShareToOrdinaryShareConversionToolStripMenuItem2"
        Me.PreferenceShareToOrdinaryShareConversionToolStripMenuItem2.Size = New System.Drawing.Size(304, 22)
        Me.PreferenceShareToOrdinaryShareConversionToolStripMenuItem2.Text = "Preference Share to Ordinary Share Conversion"
        '
        'PreferenceShareRedemptionToolStripMenuItem
        '
        Me.PreferenceShareRedemptionToolStripMenuItem.Name = "PreferenceShareRedemptionToolStripMenuItem"
        Me.PreferenceShareRedemptionToolStripMenuItem.Size = New System.Drawing.Size(304, 22)
        Me.PreferenceShareRedemptionToolStripMenuItem.Text = "Preference Share Redemption"
        '
        'IssueOfConvertibleLoanStocToolStripMenuItem
        '
        Me.IssueOfConvertibleLoanStocToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoanStockToOrdinaryShareConversionToolStripMenuItem2, Me.LoanStockRedemptionToolStripMenuItem})
        Me.IssueOfConvertibleLoanStocToolStripMenuItem.Name = "IssueOfConvertibleLoanStocToolStripMenuItem"
        Me.IssueOfConvertibleLoanStocToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.IssueOfConvertibleLoanStocToolStripMenuItem.Text = "Loan Stock"
        '
        'LoanStockToOrdinaryShareConversionToolStripMenuItem2
        '
        Me.LoanStockToOrdinaryShareConversionToolStripMenuItem2.Name = "LoanStockToOrdinaryShareConversionToolStripMenuItem2"
        Me.LoanStockToOrdinaryShareConversionToolStripMenuItem2.Size = New System.Drawing.Size(272, 22)
        Me.LoanStockToOrdinaryShareConversionToolStripMenuItem2.Text = "Loan Stock to Ordinary Share Conversion"
        '
        'LoanStockRedemptionToolStripMenuItem
        '
        Me.LoanStockRedemptionToolStripMenuItem.Name = "LoanStockRedemptionToolStripMenuItem"
        Me.LoanStockRedemptionToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.LoanStockRedemptionToolStripMenuItem.Text = "Loan Stock Redemption"
        '
        'OptionToolStripMenuItem4
        '
        Me.OptionToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionToOrdinaryShareConversionToolStripMenuItem2, Me.OptionRedemptionToolStripMenuItem})
        Me.OptionToolStripMenuItem4.Name = "OptionToolStripMenuItem4"
        Me.OptionToolStripMenuItem4.Size = New System.Drawing.Size(158, 22)
        Me.OptionToolStripMenuItem4.Text = "Option"
        '
        'OptionToOrdinaryShareConversionToolStripMenuItem2
        '
        Me.OptionToOrdinaryShareConversionToolStripMenuItem2.Name = "OptionToOrdinaryShareConversionToolStripMenuItem2"
        Me.OptionToOrdinaryShareConversionToolStripMenuItem2.Size = New System.Drawing.Size(162, 22)
        Me.OptionToOrdinaryShareConversionToolStripMenuItem2.Text = "Exercise of Option"
        '
        'OptionRedemptionToolStripMenuItem
        '
        Me.OptionRedemptionToolStripMenuItem.Name = "OptionRedemptionToolStripMenuItem"
        Me.OptionRedemptionToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.OptionRedemptionToolStripMenuItem.Text = "Option Lapse"
        '
        'WarrantToolStripMenuItem4
        '
        Me.WarrantToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WarrantToOrdinaryShareConversionToolStripMenuItem2, Me.WarrantLapseToolStripMenuItem})
        Me.WarrantToolStripMenuItem4.Name = "WarrantToolStripMenuItem4"
        Me.WarrantToolStripMenuItem4.Size = New System.Drawing.Size(158, 22)
        Me.WarrantToolStripMenuItem4.Text = "Warrant"
        '
        'WarrantToOrdinaryShareConversionToolStripMenuItem2
        '
        Me.WarrantToOrdinaryShareConversionToolStripMenuItem2.Name = "WarrantToOrdinaryShareConversionToolStripMenuItem2"
        Me.WarrantToOrdinaryShareConversionToolStripMenuItem2.Size = New System.Drawing.Size(170, 22)
        Me.WarrantToOrdinaryShareConversionToolStripMenuItem2.Text = "Exercise of Warrant"
        '
        'WarrantLapseToolStripMenuItem
        '
        Me.WarrantLapseToolStripMenuItem.Name = "WarrantLapseToolStripMenuItem"
        Me.WarrantLapseToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.WarrantLapseToolStripMenuItem.Text = "Warrant Lapse"
        '
        'TransactionToolStripMenuItem
        '
        Me.TransactionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PayDividendScheduleToolStripMenuItem, Me.ProfitAndLossDataEntryToolStripMenuItem, Me.OtherEPSAdjustmentsOnEarningsToolStripMenuItem, Me.MarketPriceSetupToolStripMenuItem})
        Me.TransactionToolStripMenuItem.Name = "TransactionToolStripMenuItem"
        Me.TransactionToolStripMenuItem.Size = New System.Drawing.Size(75, 20)
        Me.TransactionToolStripMenuItem.Text = "&Transaction"
        '
        'PayDividendScheduleToolStripMenuItem
        '
        Me.PayDividendScheduleToolStripMenuItem.Name = "PayDividendScheduleToolStripMenuItem"
        Me.PayDividendScheduleToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.PayDividendScheduleToolStripMenuItem.Text = "Dividend/Interest/Bond Discount Schedule"
        '
        'ProfitAndLossDataEntryToolStripMenuItem
        '
        Me.ProfitAndLossDataEntryToolStripMenuItem.Name = "ProfitAndLossDataEntryToolStripMenuItem"
        Me.ProfitAndLossDataEntryToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ProfitAndLossDataEntryToolStripMenuItem.Text = "Net Profit and Loss Data Entry"
        '
        'OtherEPSAdjustmentsOnEarningsToolStripMenuItem
        '
        Me.OtherEPSAdjustmentsOnEarningsToolStripMenuItem.Name = "OtherEPSAdjustmentsOnEarningsToolStripMenuItem"
        Me.OtherEPSAdjustmentsOnEarningsToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.OtherEPSAdjustmentsOnEarningsToolStripMenuItem.Text = "EPS Adjustments on Earnings"
        '
        'MarketPriceSetupToolStripMenuItem
        '
        Me.MarketPriceSetupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DailyMarketPriceToolStripMenuItem, Me.DataInputByDateRangeToolStripMenuItem})
        Me.MarketPriceSetupToolStripMenuItem.Name = "MarketPriceSetupToolStripMenuItem"
        Me.MarketPriceSetupToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.MarketPriceSetupToolStripMenuItem.Text = "Daily Market Price "
        '
        'DailyMarketPriceToolStripMenuItem
        '
        Me.DailyMarketPriceToolStripMenuItem.Name = "DailyMarketPriceToolStripMenuItem"
        Me.DailyMarketPriceToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.DailyMarketPriceToolStripMenuItem.Text = "Daily Market Price Data Input"
        '
        'DataInputByDateRangeToolStripMenuItem
        '
        Me.DataInputByDateRangeToolStripMenuItem.Name = "DataInputByDateRangeToolStripMenuItem"
        Me.DataInputByDateRangeToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.DataInputByDateRangeToolStripMenuItem.Text = "Data Input by date range"
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EarningPerShareReportToolStripMenuItem, Me.MarketPriceListingReportToolStripMenuItem, Me.DetailsOfOptionWarrantsExercisedToolStripMenuItem, Me.MovementsInOptionWarrantToolStripMenuItem, Me.FinEPSOtherListingReportToolStripMenuItem})
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(57, 20)
        Me.ViewMenu.Text = "&Reports"
        '
        'EarningPerShareReportToolStripMenuItem
        '
        Me.EarningPerShareReportToolStripMenuItem.Name = "EarningPerShareReportToolStripMenuItem"
        Me.EarningPerShareReportToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.EarningPerShareReportToolStripMenuItem.Text = "Earning Per Share Report"
        '
        'MarketPriceListingReportToolStripMenuItem
        '
        Me.MarketPriceListingReportToolStripMenuItem.Name = "MarketPriceListingReportToolStripMenuItem"
        Me.MarketPriceListingReportToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.MarketPriceListingReportToolStripMenuItem.Text = "Market Price Listing Report"
        '
        'DetailsOfOptionWarrantsExercisedToolStripMenuItem
        '
        Me.DetailsOfOptionWarrantsExercisedToolStripMenuItem.Name = "DetailsOfOptionWarrantsExercisedToolStripMenuItem"
        Me.DetailsOfOptionWarrantsExercisedToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.DetailsOfOptionWarrantsExercisedToolStripMenuItem.Text = "Details of Option/Warrants Exercised"
        '
        'MovementsInOptionWarrantToolStripMenuItem
        '
        Me.MovementsInOptionWarrantToolStripMenuItem.Name = "MovementsInOptionWarrantToolStripMenuItem"
        Me.MovementsInOptionWarrantToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.MovementsInOptionWarrantToolStripMenuItem.Text = "Movements in Option/Warrant"
        '
        'FinEPSOtherListingReportToolStripMenuItem
        '
        Me.FinEPSOtherListingReportToolStripMenuItem.Name = "FinEPSOtherListingReportToolStripMenuItem"
        Me.FinEPSOtherListingReportToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.FinEPSOtherListingReportToolStripMenuItem.Text = "FinEPS Other Listing Report"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusBarToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.StatusBarToolStripMenuItem.Text = "Status Bar"
        '
        'WindowsMenu
        '
        Me.WindowsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CascadeToolStripMenuItem, Me.TileVerticalToolStripMenuItem, Me.TileHorizontalToolStripMenuItem, Me.CloseAllToolStripMenuItem})
        Me.WindowsMenu.Name = "WindowsMenu"
        Me.WindowsMenu.Size = New System.Drawing.Size(62, 20)
        Me.WindowsMenu.Text = "&Windows"
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        Me.CascadeToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.CascadeToolStripMenuItem.Text = "&Cascade"
        '
        'TileVerticalToolStripMenuItem
        '
        Me.TileVerticalToolStripMenuItem.Name = "TileVerticalToolStripMenuItem"
        Me.TileVerticalToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.TileVerticalToolStripMenuItem.Text = "Tile &Vertical"
        '
        'TileHorizontalToolStripMenuItem
        '
        Me.TileHorizontalToolStripMenuItem.Name = "TileHorizontalToolStripMenuItem"
        Me.TileHorizontalToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.TileHorizontalToolStripMenuItem.Text = "Tile &Horizontal"
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        Me.CloseAllToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.CloseAllToolStripMenuItem.Text = "C&lose All"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.HowToToolStripMenuItem, Me.AboutFinEPSToolStripMenuItem})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(40, 20)
        Me.HelpMenu.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.AboutToolStripMenuItem.Text = "FinEPS &Help (F1)"
        '
        'HowToToolStripMenuItem
        '
        Me.HowToToolStripMenuItem.Name = "HowToToolStripMenuItem"
        Me.HowToToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.HowToToolStripMenuItem.Text = "How To"
        '
        'AboutFinEPSToolStripMenuItem
        '
        Me.AboutFinEPSToolStripMenuItem.Name = "AboutFinEPSToolStripMenuItem"
        Me.AboutFinEPSToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.AboutFinEPSToolStripMenuItem.Text = "About FinEPS"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.ExitToolStripMenuItem.Text = "&Exit"
        '
        'pnlMain
        '
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlMain.Location = New System.Drawing.Point(0, 681)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1018, 25)
        Me.pnlMain.TabIndex = 9
        '
        'frmMDI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 706)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.MenuStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.finEPSHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "frmMDI"
        Me.finEPSHelp.SetShowHelp(Me, True)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EPS"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CascadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileVerticalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileHorizontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ViewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Setup2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IssuanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Activities2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FiscalYearSetupToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubCategoryOfSecuritiesSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrdinaryShareIssueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FullMarketPriceToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BonusIssueToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShareBuyBackToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShareSplitToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReverseShareSplitToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BizCombinationAcquisitionToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RightIssueToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreferenceShareToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IssueOfConvertiblePreferenceShareToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoanStockToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IssueOfConvertibleLoanStockToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IssueOfConvertibleOptionToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WarrantToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IssueOfConvertibleWarrantToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreferenceShareToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreferenceShareToOrdinaryShareConversionToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IssueOfConvertibleLoanStocToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionToOrdinaryShareConversionToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WarrantToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WarrantToOrdinaryShareConversionToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IssueOfNonConvertiblePreferenceShareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreferenceShareRedemptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoanStockRedemptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SystemPreferencesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransactionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PayDividendScheduleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProfitAndLossDataEntryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketPriceSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DailyMarketPriceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SecuritiesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserGroupSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserSetupToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteCompanyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SystemBackUpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SystemRestoreToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataInputByDateRangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EarningPerShareReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarketPriceListingReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompanyProfileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionRedemptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OtherEPSAdjustmentsOnEarningsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WarrantLapseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DetailsOfOptionWarrantsExercisedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MovementsInOptionWarrantToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents finEPSHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents AboutFinEPSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FinEPSOtherListingReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents SystemSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataLockToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SystemSettingForImpactOfBonusElementToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LoanStockToOrdinaryShareConversionToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HowToToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
