' Builds the main navigation of the application inside a TabControl: five tab pages, each with a
' vertical strip of buttons on the left and a logo panel beside it. createMenu drives the build,
' taking each tab's button list from subMenu and laying it out in AddNodeSec. A button click looks
' up its detail list in DetailMenu by the button's name, and AddNode shows that list as icons
' beside the strip. A click on a list entry then runs the checks and form opening in mdlMenu
' through Lv_Click. The fields carry state between these steps: currentTab is the TabControl being
' built and later clicked, and imglistIcon is the shared icon list, whose order must match the
' indices from selectIcon.
Imports System.Windows.Forms
Imports System.Drawing

Public Class clsMenu
    ''' <summary>
    ''' Set in AddNodeSec to the same TabControl on each call, and read by btn_click as the target
    ''' for detail panels.
    ''' </summary>
    Dim currentTab As TabControl 'contain the current selected tab
    ''' <summary>
    ''' Holds the detail panel most recently built by AddNode.
    ''' </summary>
    Dim currentPanel As Panel
    ''' <summary>
    ''' Shared 48 by 48 icon list filled by addIcon at the end of createMenu; every detail ListView
    ''' uses it as its small image list, so its order defines the numbers that selectIcon returns.
    ''' </summary>
    Dim imglistIcon As ImageList
    ''' <summary>
    ''' Pages are appended, and both this loop and AddNodeSec address the page just added as the
    ''' last one (Count - 1), so the five pages are filled in the order of TabText.
    ''' </summary>
    Public Sub createMenu(ByVal TAB As TabControl, ByVal frm As Object)
        ' Position in this array is the index passed to subMenu, so the order here must match the
        ' Case numbers there.
        Dim TabText(0 To 4) As String
        TabText(0) = "Setup"
        TabText(1) = "Issuance"
        TabText(2) = "Conversion"
        TabText(3) = "Transaction"
        TabText(4) = "Reports"

        ' Set before any page is added so every tab caption uses the 11-point font.
        TAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 11)

        ' Each pass adds one page and fills it; on pass 2, for example, the page titled Conversion
        ' becomes the third page and receives the four conversion buttons from subMenu(2).
        For i = 0 To 4
            ' A new one-image list is built on each pass and replaces the TabControl's list; since
            ' every list holds the same single arrow image, ImageIndex 0 points at it on every
            ' page.
            Dim imglist As New ImageList
            With imglist
                .Images.Add(My.Resources.arrow_next_48_hot)
                .ColorDepth = ColorDepth.Depth32Bit
                .ImageSize = New Size(48, 44)
            End With

            TAB.ImageList = imglist
            TAB.TabPages.Add(TabText(i))
            TAB.TabPages(TAB.TabPages.Count - 1).ImageIndex = 0
            TAB.TabPages(TAB.TabCount - 1).ForeColor = Color.White
            ' CShort narrows the loop counter to the Short parameter of subMenu; AddNodeSec places
            ' the buttons on the last page, which is the one just added above.
            AddNodeSec(subMenu(CShort(i)), TAB)
        Next

        'icon for Listview
        imglistIcon = New ImageList
        imglistIcon.ImageSize = New System.Drawing.Size(48, 48)
        ' addIcon fills the list in place and returns it as Object, hence the cast back; this runs
        ' after the tabs exist, so the icons are loaded by the time a user can click a button.
        imglistIcon = CType(addIcon(imglistIcon), ImageList)

    End Sub

    ''' <summary>
    ''' Returns the button list for one tab as a two-column table, code and name. The code becomes
    ''' part of the button name (btn plus code), which DetailMenu matches, so a code changed here
    ''' must change there too. An index outside 0 to 4 yields an empty table and so a tab with no
    ''' buttons.
    ''' </summary>
    Private Function subMenu(ByVal intIndex As Short) As DataTable
        Dim dt As New DataTable
        With dt.Columns
            .Add("code", Type.GetType("System.String"))
            .Add("name", Type.GetType("System.String"))
        End With

        ' Rows are added in loop order, so the row number written in each Case equals i; a tab
        ' with fewer than six entries skips the higher values of i, e.g. Conversion adds rows 0 to
        ' 3 and does nothing for i 4 and 5.
        For i = 0 To 5
            Select Case intIndex
                Case 0 'Setup
                    Select Case i
                        Case 0
                            dt.Rows.Add()
                            dt.Rows(0).Item("code") = "FiscalYear"
                            dt.Rows(0).Item("name") = "Financial Year Setup"
                        Case 1
                            dt.Rows.Add()
                            dt.Rows(1).Item("code") = "Company"
                            dt.Rows(1).Item("name") = "Company Profile"
                        Case 2
                            dt.Rows.Add()
                            dt.Rows(2).Item("code") = "Sub"
                            dt.Rows(2).Item("name") = "Subcategories Of Securities Setup"
                        Case 3
                            dt.Rows.Add()
                            dt.Rows(3).Item("code") = "SystemPreference"
                            dt.Rows(3).Item("name") = "System Preference"
                        Case 4
                            dt.Rows.Add()
                            dt.Rows(4).Item("code") = "Tools"
                            dt.Rows(4).Item("name") = "Tools"
                        Case 5
                            dt.Rows.Add()
                            dt.Rows(5).Item("code") = "Securities"
                            dt.Rows(5).Item("name") = "Securities Setup"

                    End Select
                Case 1 'Issuance
                    Select Case i
                        Case 0 '(Full Market Price)
                            dt.Rows.Add()
                            dt.Rows(0).Item("code") = "Ordinary"
                            dt.Rows(0).Item("name") = "Ordinary Share Issue"
                        Case 1 '(preference share)
                            dt.Rows.Add()
                            dt.Rows(1).Item("code") = "IsuancePreference"
                            dt.Rows(1).Item("name") = "Preference Share"
                        Case 2
                            dt.Rows.Add()
                            dt.Rows(2).Item("code") = "IssuaceLoanStock"
                            dt.Rows(2).Item("name") = "Loan Stock"
                        Case 3
                            dt.Rows.Add()
                            dt.Rows(3).Item("code") = "IssuanceOption"
                            dt.Rows(3).Item("name") = "Option"
                        Case 4
                            dt.Rows.Add()
                            dt.Rows(4).Item("code") = "IssuanceWarrant"
                            dt.Rows(4).Item("name") = "Warrant"
                    End Select
                Case 2 'Conversion
                    Select Case i
                        Case 0
                            dt.Rows.Add()
                            dt.Rows(0).Item("code") = "ConversionPreference"
                            dt.Rows(0).Item("name") = "Preference Share"
                        Case 1
                            dt.Rows.Add()
                            dt.Rows(1).Item("code") = "ConversionLoanStock"
                            dt.Rows(1).Item("name") = "Loan Stock"
                        Case 2
                            dt.Rows.Add()
                            dt.Rows(2).Item("code") = "ConversionOption"
                            dt.Rows(2).Item("name") = "Option"
                        Case 3
                            dt.Rows.Add()
                            dt.Rows(3).Item("code") = "ConversionWarrant"
                            dt.Rows(3).Item("name") = "Warrant"

                    End Select
                Case 3 'transaction
                    Select Case i
                        Case 0
                            dt.Rows.Add()
                            dt.Rows(0).Item("code") = "Dividend"
                            dt.Rows(0).Item("name") = "Dividend/Interest/Bond Discount Schedule"
                        Case 1
                            dt.Rows.Add()
                            dt.Rows(1).Item("code") = "Profit"
                            dt.Rows(1).Item("name") = "Net Profit and Loss Data Entry"
                        Case 2
                            dt.Rows.Add()
                            dt.Rows(2).Item("code") = "Adjustment"
                            dt.Rows(2).Item("name") = "EPS Adjustments on Earnings"
                        Case 3

                            dt.Rows.Add()
                            dt.Rows(3).Item("code") = "MarketPrice"
                            dt.Rows(3).Item("name") = "Daily Market Price"


                    End Select

                ' Reports tab, matching TabText(4).
                Case 4
                    Select Case i
                        Case 0
                            dt.Rows.Add()
                            dt.Rows(0).Item("code") = "EPS"
                            dt.Rows(0).Item("name") = "Earning Per Share Report"
                        Case 1
                            dt.Rows.Add()
                            dt.Rows(1).Item("code") = "Listing"
                            dt.Rows(1).Item("name") = "Market Price Listing Report"
                        Case 2
                            dt.Rows.Add()
                            dt.Rows(2).Item("code") = "Exercised"
                            dt.Rows(2).Item("name") = "Details of Option/Warrants Exercised"
                        Case 3
                            dt.Rows.Add()
                            dt.Rows(3).Item("code") = "Movements"
                            dt.Rows(3).Item("name") = "Movements in Option/Warrant"
                        Case 4
                            dt.Rows.Add()
                            dt.Rows(4).Item("code") = "FinEPS"
                            dt.Rows(4).Item("name") = "FinEPS Other Listing Report"
                    End Select
            End Select
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Lays out one tab page: a 230-pixel side strip of buttons and a logo panel starting at x 230
    ''' that fills the rest. Sizes are read from frmMDI's current dimensions, so they reflect the
    ''' form size at the moment createMenu runs.
    ''' </summary>
    Private Sub AddNodeSec(ByVal objDataTable As DataTable, ByVal Tab As TabControl)
        Dim C As Integer = 0
        Dim R As Integer = 0
        Dim pBack As Panel
        Dim pMenu As New Panel
        With pMenu
            ' Height is the form height less its menu strip; bottom anchoring then keeps the strip
            ' stretched to the page height.
            .Size = New System.Drawing.Size(230, frmMDI.Height - frmMDI.MenuStrip.Height)
            .Location = New System.Drawing.Point(0, 0)
            .Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left)), AnchorStyles)
            .BackColor = Color.LightSteelBlue

        End With
        pBack = New Panel
        With pBack
            .Name = "panelBack"
            ' Width is the form width less the 230-pixel strip, and height is 100 pixels shorter
            ' than the strip; with no Anchor set it keeps this size if the form is resized later.
            .Size = New System.Drawing.Size(frmMDI.Width - pMenu.Width, (frmMDI.Height - frmMDI.MenuStrip.Height) - 100)
            .Location = New System.Drawing.Point(230, 0)
            .BackgroundImage = My.Resources.ActivateLogo
            .BackgroundImageLayout = ImageLayout.Stretch
        End With

        ' Buttons stack from the top in table order, each 40 pixels tall: C stays 0 and R grows by
        ' 40, so the Setup tab's six buttons sit at y 0, 40, 80, 120, 160 and 200.
        For i = 0 To objDataTable.Rows.Count - 1
            Dim btnSec As New Button
            With btnSec

                ' The name carries the row code and is the key both for DetailMenu in btn_click
                ' and for telling buttons apart in MouseClick.
                .Name = "btn" & objDataTable.Rows(i).Item("code")

                ' The column was created as name; DataRow lookup by column name falls back to a
                ' case-insensitive match, so Name finds it.
                .Text = CType(objDataTable.Rows(i).Item("Name"), String)
                .Image = My.Resources.hpoint_right
                .ImageAlign = System.Drawing.ContentAlignment.BottomRight
                .FlatStyle = FlatStyle.Flat
                .Size = New System.Drawing.Size(230, 40)
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 9)
                .BackColor = Color.RoyalBlue
                .Location = New System.Drawing.Point(C, R)
                R = R + 40
                ' Added to the side strip, so the buttons are siblings there and MouseClick can
                ' walk them through Parent.Controls.
                pMenu.Controls.Add(btnSec)

                ' Click loads the detail list and MouseClick repaints the highlight; a mouse click
                ' raises both, while a keyboard press raises Click alone and leaves the highlight
                ' unchanged.
                AddHandler btnSec.Click, AddressOf btn_click
                AddHandler btnSec.MouseClick, AddressOf MouseClick

            End With
        Next

        ' Both panels go on the last page, which createMenu has just added before calling this
        ' method.
        Tab.TabPages(Tab.TabCount - 1).Controls.Add(pMenu)
        Tab.TabPages(Tab.TabCount - 1).Controls.Add(pBack)

        currentTab = Tab
    End Sub

    ''' <summary>
    ''' Handles Click for every side button. The detail panel goes to whichever page is selected in
    ''' currentTab, which is the page holding the clicked button.
    ''' </summary>
    Public Sub btn_click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btn As Button = CType(sender, Button)
        AddNode(DetailMenu(btn.Name), currentTab)
    End Sub

    ''' <summary>
    ''' Restyles every control in the clicked button's parent panel: the one whose Name matches is
    ''' shown bold with lighter colors, and the rest go back to the look set in AddNodeSec.
    ''' Comparing by Name works because each code appears once in a tab's list.
    ''' </summary>
    Public Sub MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim btn As Button = CType(sender, Button)
        For i = 0 To btn.Parent.Controls.Count - 1
            With btn.Parent
                If .Controls(i).Name = btn.Name Then
                    .Controls(i).BackColor = Color.CornflowerBlue
                    .Controls(i).ForeColor = Color.Beige
                    .Controls(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 9, FontStyle.Bold)
                Else
                    .Controls(i).BackColor = Color.RoyalBlue
                    .Controls(i).ForeColor = Color.White
                    .Controls(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 9, FontStyle.Regular)
                End If


            End With
        Next

    End Sub

#Region "Add Detail"
    ''' <summary>
    ''' Maps a side button's Name to the entries shown in its detail list: code is the form key
    ''' later passed to selectIcon and mdlMenu, and name is the text shown. A name with no Case
    ''' returns a table with the two columns and no rows, which AddNode shows as an empty list.
    ''' </summary>
    Private Function DetailMenu(ByVal strName As String) As DataTable
        Dim dt As New DataTable
        With dt
            .Columns.Add("code", Type.GetType("System.String"))
            .Columns.Add("name", Type.GetType("System.String"))

            ' Keys are the btn-prefixed codes from subMenu, matched on the whole name.
            Select Case strName
                Case "btnFiscalYear"
                    .Rows.Add()
                    .Rows(0).Item("code") = "frmFiscalYear"
                    .Rows(0).Item("name") = "Financial Year Setup"
                Case "btnCompany"
                    .Rows.Add()
                    .Rows(0).Item("code") = "frmCompany"
                    .Rows(0).Item("name") = "Company Profile"
                Case "btnSub"
                    .Rows.Add()
                    .Rows(0).Item("code") = "subCategoryFrm"
                    .Rows(0).Item("name") = "Subcategories Of Securities Setup"
                ' One side button can list several forms; here three setting forms share the
                ' System Preference button.
                Case "btnSystemPreference"
                    .Rows.Add()
                    .Rows(0).Item("code") = "SystemSettingsFrm"
                    .Rows(0).Item("name") = "System Setting"

                    .Rows.Add()
                    .Rows(1).Item("code") = "frmSetting"
                    .Rows(1).Item("name") = "System Setting for impact of Bonus Element"

                    .Rows.Add()
                    .Rows(2).Item("code") = "frmLock"
                    .Rows(2).Item("name") = "FinEPS Data Lock"

                Case "btnTools"
                    .Rows.Add()
                    .Rows(0).Item("code") = "frmBackUp"
                    .Rows(0).Item("name") = "System Back Up"
                    .Rows.Add()
                    .Rows(1).Item("code") = "frmRestore"
                    .Rows(1).Item("name") = "System Restore"
                    .Rows.Add()
                    .Rows(2).Item("code") = "frmDelete"
                    .Rows(2).Item("name") = "Delete Company"
                Case "btnSecurities"
                    .Rows.Add()
                    .Rows(0).Item("code") = "frmUserGroup"
                    .Rows(0).Item("name") = "User Group Setup"

                    .Rows.Add()
                    .Rows(1).Item("code") = "frmUser"
                    .Rows(1).Item("name") = "User Setup"


                ' Seven entries in this order; selectIcon gives all seven the same icon.
                Case "btnOrdinary" 'Ordinary Shares
                    .Rows.Add()
                    .Rows(0).Item("code") = "FullMrkPrice"
                    .Rows(0).Item("name") = "Full Market Price"
                    .Rows.Add()
                    .Rows(1).Item("code") = "frmBonusIssue"
                    .Rows(1).Item("name") = "Bonus Issue"
                    .Rows.Add()
                    .Rows(2).Item("code") = "shareBuyBackFrm"
                    .Rows(2).Item("name") = "Share Buy Back / Resale of Treasury Share"
                    .Rows.Add()
                    .Rows(3).Item("code") = "frmShareSplit"
                    .Rows(3).Item("name") = "Share Split"
                    .Rows.Add()
                    .Rows(4).Item("code") = "frmReverse"
                    .Rows(4).Item("name") = "Reverse Share Split"
                    .Rows.Add()
                    .Rows(5).Item("code") = "BizAcquisitionFrm"
                    .Rows(5).Item("name") = "Biz Combination - Acquisition"
                    .Rows.Add()
                    .Rows(6).Item("code") = "frmRightIssue"
                    .Rows(6).Item("name") = "Right Issue"

                Case "btnIsuancePreference"
                    .Rows.Add()
                    .Rows(0).Item("code") = "PrefFullMarketPriceFrm"
                    .Rows(0).Item("name") = "Issue of Convertible  Preference Share"

                    .Rows.Add()
                    .Rows(1).Item("code") = "NonPrefFullMarketPriceFrm"
                    .Rows(1).Item("name") = "Issue of Non Convertible Preference Share"
                Case "btnIssuaceLoanStock"
                    .Rows.Add()
                    .Rows(0).Item("code") = "IssueConvLSFrm"
                    .Rows(0).Item("name") = "Issue of Convertible Loan Stock"

                Case "btnIssuanceOption"
                    .Rows.Add()
                    .Rows(0).Item("code") = "frmOption"
                    .Rows(0).Item("name") = "Issue of Option"
                Case "btnIssuanceWarrant"
                    .Rows.Add()
                    .Rows(0).Item("code") = "frmWarrant"
                    .Rows(0).Item("name") = "Issue of Warrant"

                Case "btnConversionPreference"
                    .Rows.Add()
                    .Rows(0).Item("code") = "frmPrefShareConversion"
                    .Rows(0).Item("name") = "Preference Share to Ordinary Share Conversion"
                    .Rows.Add()
                    .Rows(1).Item("code") = "PrefShareRedemption"
                    .Rows(1).Item("name") = "Preference Share Redemption"
                Case "btnConversionLoanStock"
                    .Rows.Add()
                    .Rows(0).Item("code") = "frmLoanStockConversion"
                    .Rows(0).Item("name") = "Loan Stock to Ordinary Share Conversion"
                    .Rows.Add()
                    .Rows(1).Item("code") = "LoanStockRedemption"
                    .Rows(1).Item("name") = "Loan Stock Redemption"
                Case "btnConversionOption"
                    .Rows.Add()
                    .Rows(0).Item("code") = "frmOptionConv"
                    .Rows(0).Item("name") = "Exercise of Option"
                    .Rows.Add()
                    .Rows(1).Item("code") = "frmOptionRedemption"
                    .Rows(1).Item("name") = "Option Lapse"
                Case "btnConversionWarrant"
                    .Rows.Add()
                    .Rows(0).Item("code") = "frmWarrantConv"
                    .Rows(0).Item("name") = "Exercise of Warrant"
                    .Rows.Add()
                    .Rows(1).Item("code") = "frmWarrantLapse"
                    .Rows(1).Item("name") = "Warrant Lapse"

                Case "btnDividend"
                    .Rows.Add()
                    .Rows(0).Item("code") = "frmDividend"
                    .Rows(0).Item("name") = "Dividend/Interest/Bond Discount Schedule"
                Case "btnProfit"
                    .Rows.Add()
                    .Rows(0).Item("code") = "ProfitSetupFrm"
                    .Rows(0).Item("name") = "Net Profit and Loss Data Entry"
                Case "btnAdjustment"
                    .Rows.Add()
                    .Rows(0).Item("code") = "AdjustmentsFrm"
                    .Rows(0).Item("name") = "EPS Adjustments on Earnings"
                Case "btnMarketPrice"
                    .Rows.Add()
                    .Rows(0).Item("code") = "frmDaily"
                    .Rows(0).Item("name") = "Daily Market Price Data Input"
                    .Rows.Add()
                    .Rows(1).Item("code") = "frmDailyRange"
                    .Rows(1).Item("name") = "Data Input by date range"

                Case "btnEPS"
                    .Rows.Add()
                    .Rows(0).Item("code") = "RptParam"
                    .Rows(0).Item("name") = "Earning Per Share Report"
                Case "btnListing"
                    .Rows.Add()
                    .Rows(0).Item("code") = "frmListingDaily"
                    .Rows(0).Item("name") = "Market Price Listing Report"
                Case "btnExercised"
                    .Rows.Add()
                    .Rows(0).Item("code") = "frmRptExercise"
                    .Rows(0).Item("name") = "Details of Option/Warrants Exercised"
                Case "btnMovements"
                    .Rows.Add()
                    .Rows(0).Item("code") = "frmRptMovement"
                    .Rows(0).Item("name") = "Movements in Option/Warrant"
                Case "btnFinEPS"
                    .Rows.Add()
                    .Rows(0).Item("code") = "frmOtherListingRpt"
                    .Rows(0).Item("name") = "FinEPS Other Listing Report"
            End Select
        End With

        ' Returned even when no Case matched, so the caller gets a table with both columns in
        ' every case.
        Return dt

    End Function

    ''' <summary>
    ''' Each call adds a new panel at x 230, beside the 230-pixel side menu, and brings it to the
    ''' front. Panels from earlier clicks on the same page are disposed before it is added.
    ''' </summary>
    Private Sub AddNode(ByVal objDatatable As DataTable, ByVal Tab As TabControl)
        ' The detail panel sits at x 230, directly right of the side strip and over the logo
        ' panel; the Secpanel name is what the cleanup loop below searches for.
        Dim p As New Panel
        With p
            .Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
            .Name = "Secpanel"
            .BackColor = Color.White
            .Size = New System.Drawing.Size(580, 420)
            .Location = New System.Drawing.Point(230, 0)
        End With
        currentPanel = p

        Dim lv As New ListView
        With lv
            ' List view draws from SmallImageList, so icon indexes from selectIcon point into
            ' imglistIcon.
            .View = View.List
            .Size = New Size(580, 415)
            .BackColor = Color.White
            .Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
            .BorderStyle = BorderStyle.None
        End With

        ' One item per table row, kept in table order.
        For i = 0 To objDatatable.Rows.Count - 1
            Dim lvitem As ListViewItem
            Dim imglist As ImageList
            Dim intIcon As Integer
            Dim strCode As String
            imglist = New ImageList
            ' The code drives only the icon choice here; the text shown comes from the name
            ' column.
            strCode = CType(objDatatable.Rows(i).Item("code"), String)
            intIcon = selectIcon(strCode)
            With imglist
                .ImageSize = New System.Drawing.Size(48, 48)
            End With
            ' Assigned on each pass, but it is the same shared list built in createMenu every
            ' time.
            lv.SmallImageList = imglistIcon
            imglist.ColorDepth = ColorDepth.Depth32Bit
            imglist.Dispose()
            ' Text is the display name and the image index comes from selectIcon; e.g. frmBackUp
            ' gives 6, the System_Back_Up image in addIcon.
            lvitem = New ListViewItem(CType(objDatatable.Rows(i).Item("name"), String), intIcon)
            With lvitem
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 9)

                ' Subitem 1 holds the form code; Lv_Click reads it from there, so its position
                ' must stay at index 1.
                .SubItems.Add(objDatatable.Rows(i).Item("code"))

                .Tag = objDatatable.Rows(i).Item("name")
            End With
            lv.Items.Add(lvitem)
        Next

        p.Controls.Add(lv)

        ' Click rather than a selection event, so clicking an item that is already selected still
        ' runs Lv_Click.
        AddHandler lv.Click, AddressOf Lv_Click

        ' Only direct children of the selected page are searched, so the side strip's buttons and
        ' other pages are untouched.
        For Each oldPanel As Control In Tab.TabPages(Tab.SelectedIndex).Controls.Find("Secpanel", False)
            oldPanel.Dispose()
        Next
        Tab.TabPages(Tab.SelectedIndex).Controls.Add(p)
        ' Brought to the front so it covers the logo panel, which starts at the same point x 230.
        p.BringToFront()
    End Sub

    ''' <summary>
    ''' Appends the icons in a fixed order and hands back the same list. Each image's position is
    ''' the number selectIcon returns for its form code: Setup icons take 0 to 10, Issuance 11 to
    ''' 15, Conversion 16 to 23, Transaction 24 to 28 and Reports 29 to 33. Inserting or removing an
    ''' image here shifts every later index, so selectIcon must be updated with it.
    ''' </summary>
    Private Function addIcon(ByVal imglistIcon As ImageList) As Object
        'setup
        With imglistIcon.Images
            .Add(My.Resources.financialyear)
            .Add(My.Resources.Company_Profile)
            .Add(My.Resources.Subcategories)
            .Add(My.Resources.System_Preferences)
            .Add(My.Resources.impactofBonus_Element)
            .Add(My.Resources.FinEPS_Data_Lock)
            .Add(My.Resources.System_Back_Up)
            .Add(My.Resources.System_Restore)
            .Add(My.Resources.Delete_Company)
            .Add(My.Resources.User_Group_Setup)
            .Add(My.Resources.User_Setup)
            'Issuance
            .Add(My.Resources.OrdinaryShare)
            .Add(My.Resources.PreferenceShare)
            .Add(My.Resources.LoanStock)
            .Add(My.Resources.ConvertibleOption)
            .Add(My.Resources.ConvertibleWarrant)
            'Conversion
            .Add(My.Resources.prefShare_Conversion)
            .Add(My.Resources.prefShare_Redemption)
            .Add(My.Resources.loanStock_Conversion)
            .Add(My.Resources.loanStock_Redemption)
            .Add(My.Resources.option_Conversion)
            .Add(My.Resources.option_Lapse)
            .Add(My.Resources.warrant_Conversion)
            .Add(My.Resources.warrant_Lapse)
            'transaction
            .Add(My.Resources.Dividend)
            .Add(My.Resources.profit)
            .Add(My.Resources.Adjustment)
            .Add(My.Resources.marketPrice_Daily)
            .Add(My.Resources.marketPrice_DateRange)
            'report
            .Add(My.Resources.EPSReport)
            .Add(My.Resources.MarketPrice_ListingRpt)
            .Add(My.Resources.ExercisedReport)
            .Add(My.Resources.MovementsReport)
            .Add(My.Resources.FinEPS_Other_Listing_Ppt)

            ' Index 34, the image selectIcon returns for any code it does not list.
            .Add(My.Resources.play_48)
        End With
        Return imglistIcon

    End Function

    ''' <summary>
    ''' Turns a form code into a position in imglistIcon. Several codes can share one index, and a
    ''' code with no matching Case falls to Case Else and gets the fallback image at 34.
    ''' </summary>
    Private Function selectIcon(ByVal strCode As String) As Integer
        Select Case strCode
            Case "frmFiscalYear"
                Return 0
            Case "frmCompany"
                Return 1
            Case "subCategoryFrm"
                Return 2
            Case "SystemSettingsFrm"
                Return 3
            Case "frmSetting"
                Return 4
            Case "frmLock"
                Return 5
            Case "frmBackUp"
                Return 6
            Case "frmRestore"
                Return 7
            Case "frmDelete"
                Return 8
            Case "frmUserGroup"
                Return 9
            Case "frmUser"
                Return 10
            ' All seven Ordinary Share Issue entries from DetailMenu show the same icon.
            Case "FullMrkPrice", "frmBonusIssue", "shareBuyBackFrm", _
            "frmShareSplit", "frmReverse", "BizAcquisitionFrm", "frmRightIssue"
                Return 11
            Case "PrefFullMarketPriceFrm", "NonPrefFullMarketPriceFrm"
                Return 12
            Case "IssueConvLSFrm"
                Return 13
            Case "frmOption"
                Return 14
            Case "frmWarrant"
                Return 15
            Case "frmPrefShareConversion"
                Return 16
            Case "PrefShareRedemption"
                Return 17
            Case "frmLoanStockConversion"
                Return 18
            Case "LoanStockRedemption"
                Return 19
            Case "frmOptionConv"
                Return 20
            Case "frmOptionRedemption"
                Return 21
            Case "frmWarrantConv"
                Return 22
            Case "frmWarrantLapse"
                Return 23
            Case "frmDividend"
                Return 24
            Case "ProfitSetupFrm"
                Return 25
            Case "AdjustmentsFrm"
                Return 26
            Case "frmDaily"
                Return 27
            Case "frmDailyRange"
                Return 28
            Case "RptParam"
                Return 29
            Case "frmListingDaily"
                Return 30
            Case "frmRptExercise"
                Return 31
            Case "frmRptMovement"
                Return 32
            Case "frmOtherListingRpt"
                Return 33
            Case Else
                Return 34
        End Select
    End Function

    ''' <summary>
    ''' Handles a click in a detail list, where the focused item's subitem 1 holds the form code.
    ''' One of two mdlMenu checks is chosen by intFiscalYearCount. Each returns an array whose
    ''' element 0 is compared case-insensitively with true and whose element 1 carries the message
    ''' shown when the check fails. Only then is ShowForm called, and when element 1 of its result
    ''' is not empty, frmMDI.AddPanel receives the two elements in swapped order.
    ''' </summary>
    Public Sub Lv_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lv As ListView = CType(sender, ListView)
        Dim valItem As ListViewItem = lv.FocusedItem

        ' A count above zero takes the check named for the case with fiscal years; zero or a
        ' negative count takes the other.
        If intFiscalYearCount > 0 Then
            Dim str() As String = mdlMenu.LVHaveFiscalYear(CType(valItem.SubItems.Item(1), ListViewItem.ListViewSubItem).Text)
            If str(0).ToLower <> "true" Then
                MsgBox(str(1), MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            End If
            Dim str1() As String = mdlMenu.ShowForm(valItem.SubItems(1).Text, frmMDI, frmMenu)

            If str1(1) <> "" Then
                frmMDI.AddPanel(str1(1), str1(0))
            End If
        Else
            ' Same sequence as the branch above, using the other check; the code passed is again
            ' subitem 1.
            Dim str() As String = mdlMenu.LVNoHaveFiscalYear(valItem.SubItems(1).Text)
            If str(0).ToLower <> "true" Then
                MsgBox(str(1), MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            End If
            Dim str1() As String = mdlMenu.ShowForm(valItem.SubItems(1).Text, frmMDI, frmMenu)

            If str1(1) <> "" Then
                frmMDI.AddPanel(str1(1), str1(0))
            End If
        End If

    End Sub

#End Region
End Class
