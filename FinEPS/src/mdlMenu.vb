' Opens MDI child forms by class name and decides whether the logged-in user may open a given
' form. ShowForm creates the form by reflection from the MDI parent's assembly. If the main panel
' already holds a radio button with the same name, it reactivates the open child instead.
' Otherwise it shows the new form, and both paths point the help provider at the topic that
' helpFileName gives. LVHaveFiscalYear and LVNoHaveFiscalYear map a form name to a rights code,
' read its ViewAction flag through dtblLoginViewAction from dtLoginAction, and return a pair of
' strings. The pair holds the flag as "True"/"False" text and the message the caller shows when
' that flag is "False".
Imports System.Data.SqlClient

Module mdlMenu
    Public intCounter As Integer
    ''' <summary>
    ''' Returns a two-element array holding the new form's Name and Text. Both elements are empty
    ''' strings when an already open child was reactivated or when creation failed, so the caller
    ''' gets the same empty pair in both cases. The Menu argument is not read here.
    ''' </summary>
    Public Function ShowForm(ByVal frmName As String, ByVal mdiForm As frmMDI, Optional ByRef Menu As frmMenu = Nothing) As String()
        Dim existChild As Integer = 0

        Dim strName(1) As String
        Try

            ' The type name is built as assembly name + "." + frmName. frmName must therefore be
            ' the exact class name inside a root namespace equal to the assembly name. For
            ' example, in an assembly named A, "frmUser" resolves to "A.frmUser". A name that does
            ' not resolve throws and ends in the Catch block below.
            Dim NewForm As Form = CType(AppDomain.CurrentDomain.CreateInstanceAndUnwrap(mdiForm.GetType.Assembly.GetName.Name, mdiForm.GetType.Assembly.GetName.Name & "." & frmName), Form)
            ' MdiParent is set before Show so the form opens inside the MDI frame rather than as a
            ' separate top-level window.
            NewForm.MdiParent = mdiForm

            ' The duplicate check reads radio buttons in frmMDI.pnlMain, not in the mdiForm
            ' argument, so both must refer to the same window. A form counts as already open only
            ' when a RadioButton there carries the same Name as the new instance. The new instance
            ' is created first just to learn that Name.
            For Each childForm As Control In frmMDI.pnlMain.Controls
                If TypeOf (childForm) Is RadioButton Then
                    If childForm.Name = NewForm.Name Then
                        existChild = 1
                    End If
                End If

            Next

            ' When a match was found, every MDI child with that Name is activated and gets its
            ' help keyword. The throwaway instance is then disposed without ever being shown, and
            ' the empty pair is returned.
            If existChild <> 0 Then
                For i As Integer = 0 To mdiForm.MdiChildren.Length - 1
                    If mdiForm.MdiChildren(i).Name = NewForm.Name Then
                        mdiForm.MdiChildren(i).Activate()
                        frmMDI.finEPSHelp.SetHelpKeyword(frmMDI, helpFileName(mdiForm.MdiChildren(i)))
                    End If
                Next i
                ' Disposing here releases the unshown instance created by reflection. Without
                ' this, each repeated menu click would leave an extra hidden form parented to the
                ' MDI window.
                NewForm.Dispose()
                strName(0) = ""
                strName(1) = ""
                Return strName
            End If

            ' New children cannot be maximized or closed from their own title bar and open centred
            ' on the screen.
            With NewForm
                .MaximizeBox = False
                .ControlBox = False
                .StartPosition = FormStartPosition.CenterScreen
                .Show()

            End With
            'calling help file in order to access Forms Level
            frmMDI.finEPSHelp.SetHelpKeyword(frmMDI, helpFileName(NewForm))


            ' For example, a successful open of frmUser returns ("frmUser", the form's caption
            ' text).
            strName(0) = NewForm.Name
            strName(1) = NewForm.Text
            Return strName

        Catch ex As Exception
            ' Any exception, including a class name that does not resolve, is shown in full in a
            ' message box. The same empty pair is then returned.
            MsgBox(ex.ToString)
            strName(0) = ""
            strName(1) = ""
            Return strName
        End Try


    End Function


    ''' <summary>
    ''' This overload only activates an already created form; the mdiForm argument is not read.
    ''' </summary>
    Public Sub ShowForm(ByVal frmName As Form, ByVal mdiForm As frmMDI)
        frmName.Activate()
    End Sub

    Public intFiscalYearCount As Integer 'CHECK NO FISCAL YEAR
    ''' <summary>
    ''' Maps a form name to its rights code and returns (ViewAction as "True"/"False" text, message
    ''' to show on "False"). Rights-based forms use the no-right message. Forms limited to the
    ''' professional edition return "False" with the not-available message when
    ''' blnProfessionalEdition is False. A name with no matching Case leaves both elements Nothing.
    ''' Every rights code used here must exist in dtLoginAction, because dtblLoginViewAction indexes
    ''' the first matching row.
    ''' </summary>
    Public Function LVHaveFiscalYear(ByRef strFormName As String) As String()
        Dim strCheck(1) As String
        Select Case strFormName
            Case "frmFiscalYear"
                ' Boolean.ToString gives "True" or "False", so callers compare text rather than a
                ' Boolean.
                strCheck(0) = dtblLoginViewAction("FinancialYear").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
            Case "frmCompany"
                strCheck(0) = dtblLoginViewAction("CompanyProfile").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
            Case "subCategoryFrm"
                strCheck(0) = dtblLoginViewAction("SubCategory").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
            Case "SystemSettingsFrm"
                strCheck(0) = dtblLoginViewAction("System").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
            Case "frmSetting"
                strCheck(0) = dtblLoginViewAction("SysStgforImpactofBonusElement").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
            Case "frmLock"
                strCheck(0) = dtblLoginViewAction("DataLock").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
            Case "frmBackUp"
                strCheck(0) = dtblLoginViewAction("SysBackup").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
            Case "frmRestore"
                strCheck(0) = dtblLoginViewAction("SysRestore").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            Case "frmDelete"
                strCheck(0) = dtblLoginViewAction("DeleteComp").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            Case "frmUserGroup"
                strCheck(0) = dtblLoginViewAction("UserGroup").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            Case "frmUser"
                strCheck(0) = dtblLoginViewAction("UserSetup").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            Case "FullMrkPrice"
                strCheck(0) = dtblLoginViewAction("FullMrkPrice").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            Case "frmBonusIssue"
                strCheck(0) = dtblLoginViewAction("BonusIssue").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            Case "shareBuyBackFrm"
                strCheck(0) = dtblLoginViewAction("ShareBuyback").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            Case "frmShareSplit"
                strCheck(0) = dtblLoginViewAction("ShareSplit").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            Case "frmReverse"
                strCheck(0) = dtblLoginViewAction("ReverseSSplit").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            Case "BizAcquisitionFrm"
                strCheck(0) = dtblLoginViewAction("Acquisition").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight


            Case "frmRightIssue"
                strCheck(0) = dtblLoginViewAction("RightIssue").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight


            Case "PrefFullMarketPriceFrm"
                ' When the edition flag is False, the rights table is not consulted at all. This
                ' case therefore needs no dtLoginAction row for ConPrefShare in that edition. The
                ' same pattern repeats for the other professional-only forms below.
                If blnProfessionalEdition Then
                    strCheck(0) = dtblLoginViewAction("ConPrefShare").ToString
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
                Else
                    strCheck(0) = "False"
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoavailable
                End If

            Case "NonPrefFullMarketPriceFrm"
                If blnProfessionalEdition Then
                    strCheck(0) = dtblLoginViewAction("NonPrefShare").ToString
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
                Else
                    strCheck(0) = "False"
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoavailable
                End If

            Case "IssueConvLSFrm"
                If blnProfessionalEdition Then
                    strCheck(0) = dtblLoginViewAction("IssueLs").ToString
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
                Else
                    strCheck(0) = "False"
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoavailable
                End If

            ' frmOption, frmOptionConv and frmOptionRedemption are checked on rights alone, with
            ' no edition gate, unlike the warrant and preference share forms.
            Case "frmOption"
                strCheck(0) = dtblLoginViewAction("IssueOp").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            Case "frmWarrant"
                If blnProfessionalEdition Then
                    strCheck(0) = dtblLoginViewAction("IssueWr").ToString
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
                Else
                    strCheck(0) = "False"
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoavailable
                End If

            Case "frmPrefShareConversion"
                If blnProfessionalEdition Then
                    strCheck(0) = dtblLoginViewAction("PrefConvert").ToString
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
                Else
                    strCheck(0) = "False"
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoavailable
                End If

            Case "PrefShareRedemption"
                If blnProfessionalEdition Then
                    strCheck(0) = dtblLoginViewAction("PrefRedempt").ToString
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
                Else
                    strCheck(0) = "False"
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoavailable
                End If
            Case "frmLoanStockConversion"
                If blnProfessionalEdition Then
                    strCheck(0) = dtblLoginViewAction("LSConvert").ToString
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
                Else
                    strCheck(0) = "False"
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoavailable
                End If
            Case "LoanStockRedemption"
                If blnProfessionalEdition Then
                    strCheck(0) = dtblLoginViewAction("LSRedempt").ToString
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
                Else
                    strCheck(0) = "False"
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoavailable
                End If
            Case "frmOptionConv"
                strCheck(0) = dtblLoginViewAction("OpConvert").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
            Case "frmOptionRedemption"
                strCheck(0) = dtblLoginViewAction("OpRedemp").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
            Case "frmWarrantConv"
                If blnProfessionalEdition Then
                    strCheck(0) = dtblLoginViewAction("WrConvert").ToString
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
                Else
                    strCheck(0) = "False"
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoavailable
                End If

            Case "frmWarrantLapse"
                If blnProfessionalEdition Then
                    strCheck(0) = dtblLoginViewAction("WrLapse").ToString
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
                Else
                    strCheck(0) = "False"
                    strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoavailable
                End If

            Case "frmDividend"
                strCheck(0) = dtblLoginViewAction("PayDiv").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            Case "ProfitSetupFrm"
                strCheck(0) = dtblLoginViewAction("ProLossDataEntry").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            Case "AdjustmentsFrm"
                strCheck(0) = dtblLoginViewAction("Adjustment").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            ' frmDaily and frmDailyRange share the MrkPrice code, so one rights setting opens or
            ' blocks both forms. Their help topics still differ in helpFileName.
            Case "frmDaily"
                strCheck(0) = dtblLoginViewAction("MrkPrice").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
            Case "frmDailyRange"
                strCheck(0) = dtblLoginViewAction("MrkPrice").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            ' RptParam is checked against the EPSReport code, while the other report forms below
            ' each have their own code.
            Case "RptParam"
                strCheck(0) = dtblLoginViewAction("EPSReport").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            Case "frmListingDaily"
                strCheck(0) = dtblLoginViewAction("MarketPriceReport").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            Case "frmRptExercise"
                strCheck(0) = dtblLoginViewAction("ExerciseReport").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            Case "frmRptMovement"
                strCheck(0) = dtblLoginViewAction("MovementReport").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

            Case "frmOtherListingRpt"
                strCheck(0) = dtblLoginViewAction("OtherListingReport").ToString
                strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight


        End Select
        Return strCheck
    End Function


    ''' <summary>
    ''' Allows only six forms: fiscal year, backup, restore, delete company, user group and user
    ''' setup. Every other name returns "False" with the no-fiscal-year message without reading any
    ''' rights. The six use the same rights codes as LVHaveFiscalYear, so a code change there must
    ''' be repeated here.
    ''' </summary>
    Public Function LVNoHaveFiscalYear(ByVal strFormName As String) As String()
        Dim strCheck(1) As String
        ' For example, "frmCompany" fails every inequality except none, so the first branch
        ' returns ("False", no-fiscal-year message). "frmBackUp" falls through to its own ElseIf
        ' and reads the SysBackup right.
        If strFormName <> "frmFiscalYear" And strFormName <> "frmBackUp" And strFormName <> "frmDelete" And strFormName <> "frmRestore" And strFormName <> "frmUser" And strFormName <> "frmUserGroup" Then
            strCheck(0) = "False"
            strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoFiscalYear
        ElseIf strFormName = "frmFiscalYear" Then
            strCheck(0) = dtblLoginViewAction("FinancialYear").ToString
            strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
        ElseIf strFormName = "frmBackUp" Then
            strCheck(0) = dtblLoginViewAction("SysBackup").ToString
            strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
        ElseIf strFormName = "frmRestore" Then
            strCheck(0) = dtblLoginViewAction("SysRestore").ToString
            strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
        ElseIf strFormName = "frmDelete" Then
            strCheck(0) = dtblLoginViewAction("DeleteComp").ToString
            strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
        ElseIf strFormName = "frmUserGroup" Then
            strCheck(0) = dtblLoginViewAction("UserGroup").ToString
            strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight
        ElseIf strFormName = "frmUser" Then
            strCheck(0) = dtblLoginViewAction("UserSetup").ToString
            strCheck(1) = clsErrorMsg.strClsErrorMsgMenuNoRight

        End If
        Return strCheck
    End Function

    ''' <summary>
    ''' Filters dtLoginAction on formCode equal to the given code and reads ViewAction from the
    ''' first matching row only, so a duplicate code row would be ignored. If no row matches, dr is
    ''' empty and dr(0) throws. Every code passed in must therefore be present in the login rights
    ''' table loaded for the user.
    ''' </summary>
    Private Function dtblLoginViewAction(ByRef strCode As String) As Boolean
        Dim dr() As DataRow
        ' The code is wrapped in single quotes inside a DataTable filter expression. A code
        ' containing a quote would break the filter, but every caller here passes a fixed literal.
        dr = dtLoginAction.Select("formCode = '" & strCode & "'")

        ' Only a ViewAction equal to True grants access; any other value falls through to False.
        If dr(0).Item("ViewAction") = True Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Maps a form's Name to the help topic keyword passed to SetHelpKeyword by ShowForm. A name
    ''' not listed returns an empty string. New forms need an entry here as well as in
    ''' LVHaveFiscalYear to get a topic.
    ''' </summary>
    Public Function helpFileName(ByVal frm As Form) As String
        Dim strFileName As String = ""
        Select Case frm.Name
            Case "frmFiscalYear"
                strFileName = "Financial Year Setup"
            Case "frmCompany"
                strFileName = "Company Profile"
            Case "subCategoryFrm"
                strFileName = "Subcategories of Securities Setup"
            Case "SystemSettingsFrm"
                strFileName = "System Setting"
            Case "frmSetting"
                strFileName = "System setting for impact of Bonus Element"
            Case "frmBackUp"
                strFileName = "System Back Up"
            Case "frmRestore"
                strFileName = "System Restore"
            Case "frmDelete"
                strFileName = "Delete Company"
            Case "frmUserGroup"
                strFileName = "User Group Entry"
            Case "frmUser"
                strFileName = "User Setup"
            Case "FullMrkPrice"
                strFileName = "Full Market Price"
            Case "frmBonusIssue"
                strFileName = "Bonus Issue"
            Case "shareBuyBackFrm"
                strFileName = "Share Buy Back/Resale Treasury Share"
            Case "frmShareSplit"
                strFileName = "Share Split"
            Case "frmReverse"
                strFileName = "Reverse Share Split"
            Case "BizAcquisitionFrm"
                strFileName = "Biz Combination Acquisition"
            Case "frmRightIssue"
                strFileName = "Right Issue"
            Case "PrefFullMarketPriceFrm"
                strFileName = "Issue convertible preference share"
            Case "NonPrefFullMarketPriceFrm"
                strFileName = "Issue of Non Convertible Preference Share"
            Case "IssueConvLSFrm"
                strFileName = "Issue Convertible Loan Stock"
            Case "frmOption"
                strFileName = "Issue of option"
            Case "frmWarrant"
                strFileName = "Issue of Warrant"
            Case "frmPrefShareConversion"
                strFileName = "Preference Share Conversion"
            Case "PrefShareRedemption"
                strFileName = "Preference Share Redemption"
            Case "frmLoanStockConversion"
                strFileName = "Loan Stock Conversion"
            Case "LoanStockRedemption"
                strFileName = "Loan Stock Redemption"
            Case "frmOptionConv"
                strFileName = "Option Conversion"
            Case "frmOptionRedemption"
                ' frmOptionRedemption is mapped to the lapse topic, matching how the option
                ' redemption form is labelled in help rather than its class name.
                strFileName = "Option Lapse"
            Case "frmWarrantConv"
                strFileName = "Warrant Conversion"
            Case "frmWarrantLapse"
                strFileName = "Warrant Lapse"
            Case "frmDividend"
                strFileName = "Dividend / Interest Expenses / Bond Discount Schedule"
            Case "ProfitSetupFrm"
                strFileName = "Net Profit and Loss Data Entry"
            Case "AdjustmentsFrm"
                strFileName = "EPS adjustments on Earnings"
            Case "frmDaily"
                strFileName = "Daily Market Price Data Input"
            Case "frmDailyRange"
                strFileName = "Data Input by Date Range"
            Case "RptParam"
                strFileName = "Earnings Per Share Report"
            Case "frmListingDaily"
                strFileName = "Market Price Listing Report"
            Case "frmRptExercise"
                strFileName = "Details of Option/Warrant Exercise"
            Case "frmRptMovement"
                strFileName = "Movement in option/warrant"
            Case "frmOtherListingRpt"
                strFileName = "FinEPS Other Listing Report"
        End Select
        ' The returned text is used as-is as the help keyword, so it must match a topic title in
        ' the help file exactly.
        Return strFileName
    End Function

End Module
