Imports System.IO
Imports System.Reflection
Imports FinEPS
Imports SolleZo

' The jobs of the first window and of the menu's setup screens through the screens' own code. Each
' test is a fresh install: the licence files, EPSsys.mdb and the template eps2.mdb, as the build makes
' them, in a temp folder the program is started from, behind the licence check as a trial copy
' (frmEPSmain); the company file goes to the same folder.
<Collection("FinEPS company")>
Public Class DatabaseTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test gets its own
    ''' StartFolder, and Dispose releases it at the end of that test.
    ''' </summary>
    Private ReadOnly start As New StartFolder
    ''' <summary>
    ''' The wizard is given this abbreviation and names the company file after it (ABC.mdb), so the
    ''' tests build their expected paths and CompanyList rows from this one value.
    ''' </summary>
    Private Const strAbbr As String = "ABC"

    Public Sub New()
        ' The databases are copied from the test host's folder for each test, so a company
        ' registered in EPSsys.mdb by one test is never seen by another.
        For Each strFile As String In {"EPSsys.mdb", "eps2.mdb"}
            ' File.Copy without overwrite throws if the file is already there, so this step relies
            ' on the folder being new.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, strFile), Path.Combine(start.strFolder, strFile))
        Next
        ' What a start of FinEPS sets beside LanleTor's fields.
        EPSLibrary.strOriginalEPS2ApplicationPath = Application.StartupPath & "\eps2.mdb"
        ' The first start's wizard saves a trial record; the next start runs the trial.
        Call New LanleTor.clsSecurity().gf_LoadSecurity()
        start.StartTrial()
        start.StartProgram()
        ' The first window is shown because the tests click its buttons (btnNew, btnRestore,
        ' btnNetwork) with PerformClick, which raises Click only on a control that can be
        ' selected, and a hidden one cannot.
        FinEPS.My.MyProject.Forms.frmEPSmain.Show()
        ' Every test runs as a trial copy; RestoreIsRefusedInATrialCopy depends on this, and a
        ' failure here stops the test before any company is made.
        Assert.True(blnTrialVersion)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing the menu asks whether to close the program; the answers are not looked at here.
        Messages(Sub()
                       ' ToList takes a snapshot of the open forms first, because disposing a form
                       ' removes it from Application.OpenForms, and changing that collection while
                       ' it is being enumerated throws.
                       For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                           frm.Dispose()
                       Next
                   End Sub)
        ' These module flags are shared state that outlive the forms, so they are reset here and
        ' each test starts with both of them False.
        blnTrialVersion = False
        blnDataLock = False
        ' The folder is released last, after the forms that worked on its files are gone.
        start.Dispose()
    End Sub

    ''' <summary>
    ''' My.Forms keeps one default instance per form type, so the tests and the helpers all get the
    ''' same menu window through this property.
    ''' </summary>
    Private Shared ReadOnly Property mdi As frmMDI
        Get
            Return FinEPS.My.MyProject.Forms.frmMDI
        End Get
    End Property

    ''' <summary>The New company wizard filled in and finished; returns the messages.</summary>
    Private Function NewCompanyFinished(ByVal strPassword As String) As List(Of String)
        ' btnNew opens the wizard as frmNewCompany's default instance, which the next line
        ' fetches.
        FinEPS.My.MyProject.Forms.frmEPSmain.btnNew.PerformClick()
        Dim frm As frmNewCompany = FinEPS.My.MyProject.Forms.frmNewCompany
        ' The first panel is left before the fields are filled in; the name, abbreviation, path
        ' and password boxes follow it.
        frm.btnPn1Next.PerformClick()
        frm.txtName.Text = "Company " & strAbbr
        frm.txtAbbr.Text = strAbbr
        ' The company file goes to the start folder, so NewCompanyIsRegistered... expects
        ' start.strFolder & "\ABC.mdb" as the registered path.
        frm.txtPath.Text = start.strFolder
        frm.txtPassword.Text = strPassword
        ' The confirmation gets the same password as the first box, so the wizard's check on the
        ' pair never refuses it here.
        frm.txtRecomfirm.Text = strPassword
        ' Finish runs inside Messages, so the message boxes it raises are answered and their texts
        ' come back; an empty list means the company was made without a complaint.
        Return Messages(Sub() frm.btnFinish.PerformClick())
    End Function

    ''' <summary>
    ''' Tests that only need a working company call this, so any message from the wizard fails them
    ''' at once.
    ''' </summary>
    Private Sub NewCompany(ByVal strPassword As String)
        Assert.Empty(NewCompanyFinished(strPassword))
    End Sub

    ''' <summary>The screen of a menu item, as mdlMenu.ShowForm opens it under frmMDI.</summary>
    Private Shared Function Opened(Of T As Form)(ByVal mnuItem As ToolStripMenuItem) As T
        ' The click goes through the menu item itself, so the screen opens the way a user would
        ' open it.
        mnuItem.PerformClick()
        ' Single fails if no child of type T is open or if more than one is, so opening the same
        ' screen a second time also checks that the first instance has closed.
        Return mdi.MdiChildren.OfType(Of T).Single()
    End Function

    ''' <summary>
    ''' Fiscal Year setup's new year as it comes up (1 Jan to 31 Dec of this year): Next opens its quarters in
    ''' frmQuarterAndMonth, where the four proposed quarters are saved one by one, then Save & Back; then Save.
    ''' </summary>
    Private Shared Function FiscalYear() As frmFiscalYear
        Dim frm As frmFiscalYear = Opened(Of frmFiscalYear)(mdi.FiscalYearSetupToolStripMenuItem1)
        ' The year's name is built from the current year (for example "FY" plus the year), and
        ' FiscalYearSetupSaves... checks the grid for the same string.
        frm.txtFiscalYear.Text = "FY" & Now.Year
        frm.txtTaxRate.Text = "24"
        ' btnNext's click does not return while frmQuarterAndMonth is open, so this 50 ms timer,
        ' whose ticks run on the UI thread while that click is still in progress, is what reaches
        ' the quarter form.
        Using tmr As New Timer With {.Interval = 50}
            AddHandler tmr.Tick, Sub()
                                     Dim frmQuarter As frmQuarterAndMonth = Application.OpenForms.OfType(Of frmQuarterAndMonth).SingleOrDefault()
                                     ' Ticks that come before the quarter form exists or is shown
                                     ' do nothing, and the timer keeps polling.
                                     If frmQuarter Is Nothing OrElse Not frmQuarter.Visible Then Exit Sub
                                     ' The timer is stopped before the clicks, so a later tick
                                     ' cannot drive the quarter form a second time while these
                                     ' clicks run.
                                     tmr.Stop()
                                     ' The first proposed quarter is saved as it is; each New then
                                     ' proposes the next quarter and Add saves it, which gives
                                     ' four quarters in all (1 then 2 to 4).
                                     frmQuarter.btnAdd.PerformClick()
                                     For intQuarter As Integer = 2 To 4
                                         frmQuarter.btnNew.PerformClick()
                                         frmQuarter.btnAdd.PerformClick()
                                     Next
                                     ' Save & Back closes the quarter form, and that lets
                                     ' btnNext's click return.
                                     frmQuarter.cmdSave.PerformClick()
                                 End Sub
            tmr.Start()
            ' Next's only message is the new-quarter question, and Messages answers it.
            Assert.Equal({clsYesNo.strClsYesNoNewQuarter}, Messages(Sub() frm.btnNext.PerformClick()))
        End Using
        ' Save's only message is the financial-year question.
        Assert.Equal({clsYesNo.strClsYesNoFinancialYear}, Messages(Sub() frm.btnSave.PerformClick()))
        Return frm
    End Function

    ''' <summary>A new option subcategory in Subcategory setup, Save answered Yes; returns the messages.</summary>
    Private Shared Function AddSubcategory(ByVal frm As subCategoryFrm, ByVal strName As String) As List(Of String)
        frm.btnNew.PerformClick()
        ' The main category whose ID is 4; SubcategorySetup... reads the same 4 back from
        ' SubCategory.MainCategoryID.
        frm.cboMain.SelectedValue = 4
        frm.txtSub.Text = strName
        ' A first save gives the subcategory question alone; a save under a name that already
        ' exists gives that question followed by the same-name error.
        Return Messages(Sub() frm.btnSave.PerformClick())
    End Function

    ''' <summary>
    ''' Runs the action, answering the file or folder dialog it opens (Mono's own dialog form) with the path as a user
    ''' picks it; returns the messages.
    ''' </summary>
    Private Shared Function Chosen(ByVal dlg As CommonDialog, ByVal strPath As String, ByVal act As Action) As List(Of String)
        ' Non-public instance fields of Mono's dialog are read below by reflection: its form, its
        ' file name box, its open/save button and its OK button.
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' The dialog opens at the chosen file's folder (Mono's default, the desktop folder, may not exist here).
        If TypeOf dlg Is FileDialog Then CType(dlg, FileDialog).InitialDirectory = Path.GetDirectoryName(strPath)
        ' The folder dialog starts at the target folder, so its OK button alone picks that folder.
        If TypeOf dlg Is FolderBrowserDialog Then CType(dlg, FolderBrowserDialog).SelectedPath = strPath
        ' ShowDialog does not return inside act while the dialog is open, so the same timer scheme
        ' as in FiscalYear drives the dialog from inside that call.
        Using tmr As New Timer With {.Interval = 50}
            AddHandler tmr.Tick, Sub()
                                     ' The form field is read again on each tick, because it is
                                     ' Nothing or hidden until the dialog comes up.
                                     Dim frm As Form = CType(GetType(CommonDialog).GetField("form", flags).GetValue(dlg), Form)
                                     ' Until the dialog is up and takes the click.
                                     If frm Is Nothing OrElse Not frm.Visible Then Exit Sub
                                     If TypeOf dlg Is FileDialog Then
                                         ' The full path is typed into the file name box and then
                                         ' the open/save button is pressed, as a user would type a
                                         ' path.
                                         CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dlg), ComboBox).Text = strPath
                                         CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dlg), Button).PerformClick()
                                     Else
                                         CType(GetType(FolderBrowserDialog).GetField("okButton", flags).GetValue(dlg), Button).PerformClick()
                                     End If
                                 End Sub
            tmr.Start()
            ' The timer is not stopped by the click; later ticks find the dialog's form hidden and
            ' return, and End Using disposes the timer once act has finished.
            Return Messages(act)
        End Using
    End Function

    ''' <summary>
    ''' The company file made by New company, as another machine has it: this machine's company list is a fresh one
    ''' and the first window is up.
    ''' </summary>
    Private Function CompanyOfAnotherMachine() As String
        NewCompany("secret")
        ' The new company's file, ABC.mdb, in the start folder.
        Dim strFile As String = Path.Combine(start.strFolder, strAbbr & ".mdb")
        ' Overwriting EPSsys.mdb with the shipped copy drops the company's registration and leaves
        ' its file in place, so the file now looks as if it came from another machine.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EPSsys.mdb"), Path.Combine(start.strFolder, "EPSsys.mdb"), True)
        ' The menu is hidden and the first window shown again, as after a fresh start, so that its
        ' buttons can be clicked.
        mdi.Hide()
        FinEPS.My.MyProject.Forms.frmEPSmain.Show()
        Return strFile
    End Function

    Private Shared Function CompanyList() As String()
        ' Each company becomes "name|abbr|path", joined from the row's ItemArray (for example
        ' "Company ABC|ABC|" followed by the file path), and the tests compare these whole
        ' strings.
        Return clsLibrary.dtblSysMain("SELECT CompanyName, Abbr, Path FROM tblMain").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray()
    End Function

    <Fact>
    Public Sub NewCompanyIsRegisteredCopiedFromTheTemplateAndOpensTheMenu()
        NewCompany("secret")

        Dim dtbl As DataTable = clsLibrary.dtblSysMain("SELECT CompanyName, Path FROM tblMain WHERE Abbr = '" & strAbbr & "'")
        Assert.Equal(1, dtbl.Rows.Count)
        ' The expected path is joined with a literal backslash, not with Path.Combine.
        Assert.Equal(start.strFolder & "\" & strAbbr & ".mdb", dtbl.Rows(0)("Path"))
        Assert.True(File.Exists(Path.Combine(start.strFolder, strAbbr & ".mdb")))
        ' dtblMain reads the company file itself, which now holds the name the wizard was given.
        Assert.Equal("Company " & strAbbr, clsLibrary.dtblMain("SELECT CompanyName FROM Systems").Rows(0)("CompanyName"))
        Assert.True(mdi.Visible)
    End Sub

    <Fact>
    Public Sub NewCompanyIsRefusedWhereAFileOfItsAbbreviationLies()
        Dim strFile As String = Path.Combine(start.strFolder, strAbbr & ".mdb")
        ' A foreign file already sits at the path the new company would use.
        File.WriteAllText(strFile, "another file")

        Assert.Equal({clsErrorMsg.strClsErrorMsgSSameAbbr}, NewCompanyFinished("secret"))

        ' Nothing is registered, and the foreign file keeps its own text.
        Assert.Empty(CompanyList())
        Assert.Equal("another file", File.ReadAllText(strFile))
    End Sub

    <Fact>
    Public Sub SideMenuButtonsKeepACaptionColourMonoCanDraw()
        NewCompany("secret")
        Dim tabMenu As TabControl = FinEPS.My.MyProject.Forms.frmMenu.TabMenu
        ' Only buttons that sit in a Panel placed directly on a tab page are collected.
        Dim btns() As Button = tabMenu.TabPages.Cast(Of TabPage).SelectMany(Function(p) p.Controls.OfType(Of Panel).SelectMany(Function(pnl) pnl.Controls.OfType(Of Button))).ToArray()
        ' Mono draws a caption in a colour's alpha, so one of alpha 0 is not drawn at all.
        Assert.All(btns, Sub(btn) Assert.Equal(255, btn.ForeColor.A))

        ' The mouse on Issuance's first button.
        tabMenu.SelectedIndex = 1
        Dim btnOrdinary As Button = btns.First(Function(btn) btn.Name = "btnOrdinary")
        ' OnMouseClick is protected, so it is invoked through reflection; it raises MouseClick as
        ' a real click does, which PerformClick, raising only Click, would not.
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(btnOrdinary, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})

        ' The clicked button takes the CornflowerBlue and Beige highlight, and the check below
        ' confirms that no button's caption lost its alpha.
        Assert.Equal({Color.CornflowerBlue, Color.Beige}, {btnOrdinary.BackColor, btnOrdinary.ForeColor})
        Assert.All(btns, Sub(btn) Assert.Equal(255, btn.ForeColor.A))
    End Sub

    <Fact>
    Public Sub OpenCompanyLogsInWithItsPasswordOnly()
        NewCompany("secret")
        mdi.Hide()

        ' This is a new frmSelect, not the default instance.
        Dim frmSel As New frmSelect
        frmSel.Show()
        ' The row is found by its Abbr cell, so the test does not depend on where the company sits
        ' in the grid.
        Dim intRow As Integer = frmSel.dgvSelect.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Abbr").Value) = strAbbr).Index
        frmSel.dgvSelect.CurrentCell = frmSel.dgvSelect.Rows(intRow).Cells("CompanyName")
        ' CurrentCell is set to the same row first, as a real click would leave it, and the
        ' private handler is then invoked with column 1 and that row.
        GetType(frmSelect).GetMethod("dgvSelect_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmSel, {frmSel.dgvSelect, New DataGridViewCellEventArgs(1, intRow)})
        frmSel.btnOk.PerformClick()

        With FinEPS.My.MyProject.Forms.frmSplashLogin
            Assert.True(.Visible)
            ' An empty user ID is refused with the user-ID message before the password counts.
            .txtID.Text = ""
            .txtPassword.Text = "secret"
            Assert.Equal({clsErrorMsg.strClsErrorMsgSUserID}, Messages(Sub() .btnLogin.PerformClick()))
            .txtID.Text = "admin"
            .txtPassword.Text = "wrong"
            ' A wrong password gets the verify message and leaves the menu hidden.
            Assert.Equal({clsErrorMsg.strClsErrorMsgSVerifyIDandPW}, Messages(Sub() .btnLogin.PerformClick()))
            Assert.False(mdi.Visible)
            .txtPassword.Text = "secret"
            Assert.Empty(Messages(Sub() .btnLogin.PerformClick()))
        End With
        Assert.True(mdi.Visible)
        ' confirmUser takes the password first and the user ID second.
        Assert.True(EPSLibrary.confirmUser("secret", "admin"))
    End Sub

    <Fact>
    Public Sub OpenCompanyWhoseFileIsGoneRestoresItsBackupAndOpensTheRestoredFile()
        NewCompany("secret")
        mdi.Hide()
        ' After NewCompany, strApplicationPath holds the open company's file, ABC.mdb.
        Dim strFile As String = strApplicationPath
        ' A backup as frmBackUp names it, in place of the company file.
        Dim strBackup As String = start.strFolder & "\" & strAbbr & "_20261214_2100.bak"
        ' The company file is moved away, so only the backup is left.
        File.Move(strFile, strBackup)

        Dim frmSel As New frmSelect
        frmSel.Show()
        Dim intRow As Integer = frmSel.dgvSelect.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Abbr").Value) = strAbbr).Index
        frmSel.dgvSelect.CurrentCell = frmSel.dgvSelect.Rows(intRow).Cells("CompanyName")
        ' Picking the row now reports that the original file is not found.
        Assert.Equal({clsErrorMsg.strClsErrorMsgOriNotFound}, Messages(Sub() GetType(frmSelect).GetMethod("dgvSelect_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmSel, {frmSel.dgvSelect, New DataGridViewCellEventArgs(1, intRow)})))
        ' Browse picks the backup through Chosen, with no message.
        Assert.Empty(Chosen(frmSel.OpenFileDialog, strBackup, Sub() frmSel.btnBrowse.PerformClick()))
        frmSel.btnOk.PerformClick()

        Assert.True(FinEPS.My.MyProject.Forms.frmSplashLogin.Visible)
        ' After Ok the file is back under its old name and is again the open company's path.
        Assert.True(File.Exists(strFile))
        Assert.Equal(strFile, strApplicationPath)
    End Sub

    <Fact>
    Public Sub FiscalYearSetupSavesTheYearWithItsQuartersAndMonthsAndOpensTheMenu()
        NewCompany("secret")
        ' Company Profile stays disabled until a fiscal year exists; the end of this test checks
        ' that it has been enabled.
        Assert.False(mdi.CompanyProfileToolStripMenuItem.Enabled)

        Dim frm As frmFiscalYear = FiscalYear()

        Assert.Equal("FY" & Now.Year, Assert.Single(frm.dgvFiscal.Rows.Cast(Of DataGridViewRow)).Cells("FiscalYear").Value)
        ' The quarters are ordered by StartDate, so row 3 is the last one.
        Dim dtblQuarter As DataTable = clsLibrary.dtblMain("SELECT Description, StartDate, EndDate FROM PeriodQuarter ORDER BY StartDate")
        Assert.Equal({"Quarter 1", "Quarter 2", "Quarter 3", "Quarter 4"}, dtblQuarter.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        ' The last quarter runs from 1 Oct to 31 Dec of the current year, which matches the year's
        ' 1 Jan to 31 Dec.
        Assert.Equal({New Date(Now.Year, 10, 1), New Date(Now.Year, 12, 31)}, {dtblQuarter.Rows(3)(1), dtblQuarter.Rows(3)(2)})
        ' Twelve months are stored for the year's four quarters.
        Assert.Equal(12, clsLibrary.SelectInt32FromDB("SELECT COUNT(*) FROM PeriodMonth"))
        Assert.True(mdi.CompanyProfileToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub CompanyProfileRenamesTheCompanyInItsFileAndTheCompanyList()
        NewCompany("secret")
        ' Company Profile is enabled only once a fiscal year exists.
        FiscalYear()
        Dim frm As frmCompany = Opened(Of frmCompany)(mdi.CompanyProfileToolStripMenuItem)
        Assert.Equal("Company " & strAbbr, frm.txtName.Text)
        frm.txtName.Text = "Renamed Co"
        frm.txtAccountant.Text = "A. Accountant"

        Assert.Empty(Messages(Sub() frm.btnSave.PerformClick()))

        Assert.Equal({"Renamed Co", "A. Accountant"}, clsLibrary.dtblMain("SELECT CompanyName, Accountant FROM Systems").Rows(0).ItemArray)
        ' The company list row takes the new name, and its abbreviation and path stay the same.
        Assert.Equal({"Renamed Co|" & strAbbr & "|" & strApplicationPath}, CompanyList())
        Assert.Equal("Renamed Co", strCompanyName)

        ' A profile the database refuses, as Access refuses a value longer than its column, leaves the form open with the error.
        Using conn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strApplicationPath)
            conn.Open()
            Call New Mono.Data.Sqlite.SqliteCommand("CREATE TRIGGER NameTooLong BEFORE UPDATE ON Systems WHEN length(NEW.CompanyName) > 50 BEGIN SELECT RAISE(ABORT, 'CompanyName is too long'); END", conn).ExecuteNonQuery()
        End Using
        frm = Opened(Of frmCompany)(mdi.CompanyProfileToolStripMenuItem)
        ' 51 characters, one more than the trigger allows.
        frm.txtName.Text = New String("N"c, 51)
        Assert.Contains("CompanyName is too long", Assert.Single(Messages(Sub() frm.btnSave.PerformClick())))
        ' The form stays open, and strCompanyName keeps the last saved name.
        Assert.False(frm.IsDisposed)
        Assert.Equal("Renamed Co", strCompanyName)
    End Sub

    <Fact>
    Public Sub SubcategorySetupAddsASubcategoryAndRefusesItsNameTwice()
        NewCompany("secret")
        FiscalYear()
        Dim frm As subCategoryFrm = Opened(Of subCategoryFrm)(mdi.SubCategoryOfSecuritiesSetupToolStripMenuItem)

        Assert.Equal({clsYesNo.strClsYesNoSubCategory}, AddSubcategory(frm, "ESOS"))
        ' The second save of the same name gives the question and then the same-name error, and no
        ' second row is added.
        Assert.Equal({clsYesNo.strClsYesNoSubCategory, clsErrorMsg.strClsErrorMsgSSameSub}, AddSubcategory(frm, "ESOS"))

        Assert.Equal({"Ordinary Share", "ESOS"}, frm.dgvSub.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("SubCategory.Name").Value)))
        Assert.Equal(4, clsLibrary.SelectInt32FromDB("SELECT MainCategoryID FROM SubCategory WHERE Name = 'ESOS'"))
    End Sub

    <Fact>
    Public Sub SystemSettingsAreSavedAndShownAgain()
        NewCompany("secret")
        FiscalYear()
        Dim frm As SystemSettingsFrm = Opened(Of SystemSettingsFrm)(mdi.SystemSettingToolStripMenuItem)
        ' A new company's defaults: Mon, Specify, ConvSecuritiesYes and Split are checked.
        Assert.Equal({True, True, True, True}, {frm.rboMon.Checked, frm.rbtnSpecify.Checked, frm.rbtnConvSecuritiesYes.Checked, frm.rbtnSplit.Checked})
        frm.rboQtr.Checked = True
        frm.rbtnConvSecuritiesNo.Checked = True
        frm.rbtnNoSplit.Checked = True

        Assert.Equal({clsYesNo.strClsYesNoChanges}, Messages(Sub() frm.btnSave.PerformClick()))

        ' Save closes the screen; otherwise Opened's Single would find two instances.
        frm = Opened(Of SystemSettingsFrm)(mdi.SystemSettingToolStripMenuItem)
        ' rbtnSpecify was left alone and is still checked.
        Assert.Equal({True, True, True, True}, {frm.rboQtr.Checked, frm.rbtnSpecify.Checked, frm.rbtnConvSecuritiesNo.Checked, frm.rbtnNoSplit.Checked})
    End Sub

    <Fact>
    Public Sub BonusElementSettingDisablesTheImpactOfAnIssue()
        NewCompany("secret")
        FiscalYear()
        AddSubcategory(Opened(Of subCategoryFrm)(mdi.SubCategoryOfSecuritiesSetupToolStripMenuItem), "ESOS")
        ' An issue in the ESOS subcategory is recorded through the Company helper, and it becomes
        ' the single row of the Bonus Element grid.
        Company.Issued(clsLibrary.SelectInt32FromDB("SELECT ID FROM SubCategory WHERE Name = 'ESOS'"), 15, 4)
        Dim frm As frmSetting = Opened(Of frmSetting)(mdi.SystemSettingForImpactOfBonusElementToolStripMenuItem1)
        Dim row As DataGridViewRow = Assert.Single(frm.dgvSetting.Rows.Cast(Of DataGridViewRow))
        ' The issue comes up under "Option", the main category of the subcategory, with its impact
        ' unticked.
        Assert.Equal({"Option", "ESOS", "01 Jan 2024", False}, {row.Cells("Name").Value, row.Cells("Subcategory").Value, row.Cells("IssueDate").Value, row.Cells("ShareImpact").Value})
        row.Cells("ShareImpact").Value = True

        Assert.Equal({clsYesNo.strClsYesNoChanges}, Messages(Sub() frm.btnSave.PerformClick()))

        ' The ticked box is stored as 1.
        Assert.Equal(1, clsLibrary.SelectInt32FromDB("SELECT ShareImpact FROM ImpactOfRevise"))
    End Sub

    ''' <summary>
    ''' Data Lock opened, a click on the first year's box, then Ok answered Yes; returns the messages. The grid begins the
    ''' cell's edit and toggles it, and Ok comes with the edit still open.
    ''' </summary>
    Private Shared Function ClickedAndOk() As List(Of String)
        Dim frm As frmLock = Opened(Of frmLock)(mdi.DataLockToolStripMenuItem1)
        frm.dgvLock.CurrentCell = frm.dgvLock.Rows(0).Cells("DataLock")
        ' The content click is invoked through reflection on the first row's DataLock cell; the
        ' grid begins the edit and toggles the box.
        GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.dgvLock, {New DataGridViewCellEventArgs(frm.dgvLock.CurrentCell.ColumnIndex, 0)})
        Return Messages(Sub() frm.btnOk.PerformClick())
    End Function

    <Fact>
    Public Sub DataLockLocksTheYearAndHidesItFromFiscalYearSetup()
        NewCompany("secret")
        ' The fiscal year screen is closed here, so that Opened's Single later finds only the new
        ' instance.
        FiscalYear().btnClose.PerformClick()

        Assert.Equal({clsYesNo.strClsYesNoChanges}, ClickedAndOk())

        Assert.True(blnDataLock)
        ' The Systems row is locked, the latest locked year is ID 1, and the first unlocked date
        ' is 1 Jan of the next year.
        Assert.Equal({True, 1, New Date(Now.Year + 1, 1, 1)}, clsLibrary.dtblMain("SELECT DataLock, LatestLockYearID, LatestNonLockYearDate FROM Systems").Rows(0).ItemArray)
        ' The locked year no longer appears in Fiscal Year setup.
        Assert.Empty(Opened(Of frmFiscalYear)(mdi.FiscalYearSetupToolStripMenuItem1).dgvFiscal.Rows)
    End Sub

    <Fact>
    Public Sub DataLockUntickedClearsTheLock()
        NewCompany("secret")
        FiscalYear().btnClose.PerformClick()
        ClickedAndOk()
        Assert.True(blnDataLock)

        ' A second click toggles the box back, and Ok clears the lock.
        Assert.Equal({clsYesNo.strClsYesNoChanges}, ClickedAndOk())

        Assert.False(blnDataLock)
        ' DataLock is False again and LatestLockYearID is 0.
        Assert.Equal({False, 0}, clsLibrary.dtblMain("SELECT DataLock, LatestLockYearID FROM Systems").Rows(0).ItemArray)
    End Sub

    <Fact>
    Public Sub RestoreIsRefusedInATrialCopy()
        NewCompany("secret")
        Dim frm As frmRestore = Opened(Of frmRestore)(mdi.SystemRestoreToolStripMenuItem1)

        Assert.Equal({clsErrorMsg.strClsErrorMsgTrailNotAvailable}, Messages(Sub() frm.btnYes.PerformClick()))

        ' The data group box stays hidden after the refusal.
        Assert.False(frm.gboData.Visible)
    End Sub

    <Fact>
    Public Sub UserGroupSetupSavesAGroupWithARightsRowForEachScreen()
        NewCompany("secret")
        Dim frm As frmUserGroup = Opened(Of frmUserGroup)(mdi.UserGroupSetupToolStripMenuItem)
        frm.btnNew.PerformClick()
        frm.txtName.Text = "Clerks"
        ' Next moves from the group's name to its rights before Save.
        frm.btnNext.PerformClick()

        Assert.Equal({clsYesNo.strClsYesNoUserGroup}, Messages(Sub() frm.btnSave.PerformClick()))

        Assert.Equal({"System Administrator", "Clerks"}, frm.dgvUserGroup.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("GroupName").Value)))
        ' The new group gets exactly one rights row in SecuritiesTrans for each row of Securities.
        Assert.Equal(clsLibrary.SelectInt32FromDB("SELECT COUNT(*) FROM Securities"),
                     clsLibrary.SelectInt32FromDB("SELECT COUNT(*) FROM SecuritiesTrans INNER JOIN UserGroup ON SecuritiesTrans.GroupID = UserGroup.ID WHERE GroupName = 'Clerks'"))
    End Sub

    <Fact>
    Public Sub RestoreABackupAsANewCompanyRegistersItsCopy()
        ' A backup as frmBackUp names it, of a company made on another machine.
        Dim strBackup As String = Path.Combine(start.strFolder, "backup", strAbbr & "_20261214_2100.bak")
        ' The backup sits in its own subfolder, apart from the company's file.
        Directory.CreateDirectory(Path.GetDirectoryName(strBackup))
        File.Copy(CompanyOfAnotherMachine(), strBackup)
        ' FullName is the target folder's absolute path; the registered path is built from it
        ' below.
        Dim strTarget As String = Directory.CreateDirectory(Path.Combine(start.strFolder, "restored")).FullName
        ' CompanyOfAnotherMachine left the first window shown, so Restore can be clicked.
        FinEPS.My.MyProject.Forms.frmEPSmain.btnRestore.PerformClick()
        Dim frm As frmEPSRestore = FinEPS.My.MyProject.Forms.frmEPSRestore
        Assert.Empty(Chosen(frm.OpenFileDialog, strBackup, Sub() frm.btnBrowse.PerformClick()))
        Assert.Empty(Chosen(frm.FolderBrowserDialog, strTarget, Sub() frm.btnSelectBrowse.PerformClick()))

        ' The program then restarts, which the test host refuses.
        Assert.Throws(Of NotSupportedException)(Sub() frm.btnOK.PerformClick())

        ' The copy is registered under the target folder with the original company's name and
        ' abbreviation.
        Assert.Equal({"Company " & strAbbr & "|" & strAbbr & "|" & strTarget & "\" & strAbbr & ".mdb"}, CompanyList())
        Assert.True(File.Exists(Path.Combine(strTarget, strAbbr & ".mdb")))
    End Sub

    <Fact>
    Public Sub NetworkRegistersACompanyFileOnASharedPath()
        Dim strShared As String = Path.Combine(start.strFolder, "shared", strAbbr & ".mdb")
        Directory.CreateDirectory(Path.GetDirectoryName(strShared))
        ' CompanyOfAnotherMachine leaves the first window shown, so Network can be clicked.
        File.Copy(CompanyOfAnotherMachine(), strShared)
        FinEPS.My.MyProject.Forms.frmEPSmain.btnNetwork.PerformClick()
        Dim frm As frmNetwork = FinEPS.My.MyProject.Forms.frmNetwork
        Assert.Empty(Chosen(frm.OpenFileDialog, strShared, Sub() frm.btnBrowse.PerformClick()))
        ' The chosen path is shown in the location box.
        Assert.Equal(strShared, frm.txtLocation.Text)

        ' The program then restarts, which the test host refuses.
        Assert.Throws(Of NotSupportedException)(Sub() frm.btnFinish.PerformClick())

        ' The shared file is registered at its own path, with no copy made.
        Assert.Equal({"Company " & strAbbr & "|" & strAbbr & "|" & strShared}, CompanyList())
    End Sub

End Class
