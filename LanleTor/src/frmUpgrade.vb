''' <summary>
''' Walks the user through upgrading a trial installation to a registered one, using three group-box
''' panels: gbMain chooses how the key is obtained, gbData holds the series ID and four key parts,
''' and gbFinish reports success. Each panel switch sets Visible and Dock together, so only one
''' panel fills the form at a time. The product-key box joins the series ID to the machine key
''' strUniqueKey, which is loaded when the form opens. After a verified key, the security table is
''' rewritten with a registered row and version info, and Finish restarts the application.
''' </summary>
Public Class frmUpgrade

    Public objMdiParent As Object
    Private gclsSecurity As New clsSecurity

    Private Sub frmUpgrade_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' strUniqueKey is shared with txtSeriesID_TextChanged and updateLanleTor, so it must be
        ' loaded here before either runs. The series part starts empty, giving " - " followed by
        ' the key.
        strUniqueKey = gclsSecurity.gf_LoadUniqueKey()
        txtProductKey.Text = " - " & strUniqueKey

        With gbMain
            .Visible = True
            .Dock = DockStyle.Fill
        End With

    End Sub

    'click cancel button to close the form
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim strError As String

        ' if user not check any option
        If rbtnYes.Checked = False And rbtnWeb.Checked = False And rbtnNo.Checked = False Then

            ' strErrorSelect builds the message from the three option captions.
            strError = strErrorSelect(rbtnYes.Text, rbtnWeb.Text, rbtnNo.Text)
            MsgBox(strError, MsgBoxStyle.Exclamation, strMsgBoxTitle)
            Exit Sub

        Else
            ' The entered-key and internet paths both need a series ID. Choosing No skips this
            ' check and later just closes the form.
            If rbtnNo.Checked = False Then
                'if series no is empty
                If txtSeriesID.Text = "" Then

                    MsgBox(strErrSeriesID, MsgBoxStyle.Exclamation, strMsgBoxTitle)
                    Exit Sub
                End If
            End If

            ' Every Next re-enables and clears the four key boxes. This undoes the read-only lock
            ' left by an earlier internet retrieval.
            btnBack.Enabled = True
            btnUpgrade.Enabled = True
            With txtKey1
                .Enabled = True
                .BackColor = Color.White
                .Text = ""
            End With

            With txtKey2
                .Enabled = True
                .BackColor = Color.White
                .Text = ""
            End With

            With txtKey3
                .Enabled = True
                .BackColor = Color.White
                .Text = ""
            End With

            With txtKey4
                .Enabled = True
                .BackColor = Color.White
                .Text = ""
            End With

            If rbtnYes.Checked = True Then
                Call btnNext_ClickSub(0)
            ElseIf rbtnWeb.Checked = True Then 'retrieve key from internet
                ' Back and Upgrade stay disabled while the key is fetched. A successful call to
                ' btnNext_ClickSub with blnUpgrade True turns both back on.
                btnBack.Enabled = False
                btnUpgrade.Enabled = False
                Call btnNext_ClickSub(0)
                ' Element 0 is checked against "false" as the failure flag, and elements 1 to 4
                ' fill the key boxes. A successful result must therefore hold at least five
                ' entries.
                Dim strRtn() As String = gclsRegsiterUser.gf_RetrieveInternetKey(txtSeriesID.Text)

                If Not strRtn(0) = "false" Then
                    Call btnNext_ClickSub(1, True, strRtn(1), strRtn(2), strRtn(3), strRtn(4))
                Else
                    ' On failure the form returns to the first panel with Back and Upgrade still
                    ' disabled. Pressing Next again re-enables them.
                    Call btnBack_Click(sender, e)
                    MsgBox(strErrVerifySeriesID, MsgBoxStyle.Exclamation, strMsgBoxTitle)
                End If

            Else

                ' Choosing No closes the wizard without touching the registration data.
                Me.Close()
            End If

        End If
    End Sub

    ''' <summary>
    ''' When intType is 0, gbMain is swapped for gbData. Any other value fills the four key boxes
    ''' and locks them, re-enabling Back and, when blnUpgrade is True, Upgrade.
    ''' </summary>
    Private Sub btnNext_ClickSub(ByVal intType As Int16, Optional ByVal blnUpgrade As Boolean = False, Optional ByVal strKey1 As String = "", Optional ByVal strKey2 As String = "", Optional ByVal strKey3 As String = "", Optional ByVal strKey4 As String = "")

        If intType = 0 Then
            With gbData
                .Visible = True
                .Dock = DockStyle.Fill
            End With

            With gbMain
                .Visible = False
                .Dock = DockStyle.None
            End With
        Else
            btnBack.Enabled = True
            If blnUpgrade = True Then btnUpgrade.Enabled = True
            txtKey1.Text = strKey1
            txtKey1.Enabled = False
            txtKey2.Text = strKey2
            txtKey2.Enabled = False
            txtKey3.Text = strKey3
            txtKey3.Enabled = False
            txtKey4.Text = strKey4
            txtKey4.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Reverses the type-0 panel swap. Key text and button states are left unchanged.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        With gbMain
            .Visible = True
            .Dock = DockStyle.Fill
        End With

        With gbData
            .Visible = False
            .Dock = DockStyle.None
        End With
    End Sub

    Private Sub txtSeriesID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSeriesID.TextChanged
        ' Keeps the displayed product key in step with the series ID. For example, series "AB12"
        ' gives "AB12 - " followed by the unique key.
        If txtSeriesID.Text <> "" Then
            txtProductKey.Text = txtSeriesID.Text & " - " & strUniqueKey
        Else
            txtProductKey.Text = " - " & strUniqueKey
        End If
    End Sub

    ' Upgrade  button
    Private Sub btnUpgrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpgrade.Click

        'if series no is empty
        If txtSeriesID.Text = "" Then

            MsgBox(strErrSeriesID, MsgBoxStyle.Exclamation, strMsgBoxTitle)
            Exit Sub

        ElseIf txtKey1.Text = "" And txtKey2.Text = "" And txtKey3.Text = "" And txtKey4.Text = "" Then
            'if key not provided
            MsgBox(strErrActivationCode, MsgBoxStyle.Exclamation, strMsgBoxTitle)
            Exit Sub

        End If

        ' Entry is rejected only when all four boxes are empty. A partly filled key still reaches
        ' VerifyLicenseKey, which checks it against the series ID.
        If VerifyLicenseKey(txtSeriesID.Text, txtKey1.Text, txtKey2.Text, txtKey3.Text, txtKey4.Text) = True Then

            ' UpdateFMergeInfo runs before updateLanleTor rewrites the security table.
            gclsSecurity.UpdateFMergeInfo()
            updateLanleTor()

            ' if upgrade success
            With gbFinish
                ' gbFinish takes the place of gbData. Its Finish button restarts the application.
                .Visible = True
                .Dock = DockStyle.Fill
            End With

            With gbData
                .Visible = False
                .Dock = DockStyle.None
            End With

            Exit Sub

        Else
            ' Error  activation code
            MsgBox(strErrInvalid, MsgBoxStyle.Exclamation, strMsgBoxTitle)
            Exit Sub
        End If

    End Sub

    'update LanleTor register key
    Private Sub updateLanleTor()
        Dim intIndex As Integer = 0
        Dim strCompanyName As String = ""
        Dim strCompanyRegister As String = ""
        Dim strRegisterKey As String = ""
        Dim strRegisterUser As String = ""

        ' The replacement row is created from dtblSecurity's schema before the search, so it has
        ' the same columns.
        Dim drow As DataRow = dtblSecurity.NewRow()
        ' The loop scans by index for the row whose RegisterUnique matches strUniqueKey. It copies
        ' that row's company and registration fields, deletes the row, and stops.
        Do While (dtblSecurity.Rows.Count > 0)
            If (dtblSecurity.Rows(intIndex).Item("RegisterUnique") = strUniqueKey) Then
                strCompanyName = dtblSecurity.Rows(intIndex).Item("CompanyName")
                strCompanyRegister = dtblSecurity.Rows(intIndex).Item("CompanyRegister")
                strRegisterUser = dtblSecurity.Rows(intIndex).Item("RegisterUser")
                strRegisterKey = dtblSecurity.Rows(intIndex).Item("RegisterKey")
                dtblSecurity.Rows(intIndex).Delete()
                Exit Do
            End If

            intIndex += 1
        Loop

        ' The new row keeps the copied company and user details and stores the series ID as
        ' ActivationKey. It clears the trial flag and joins the key parts without separators, so
        ' "AAAA", "BBBB", "CCCC", "DDDD" gives ProductID "AAAABBBBCCCCDDDD".
        With drow
            .Item("CompanyName") = strCompanyName
            .Item("CompanyRegister") = strCompanyRegister
            .Item("RegisterUser") = strRegisterUser
            .Item("RegisterUnique") = strUniqueKey
            .Item("RegisterKey") = strRegisterKey
            .Item("ActivationKey") = txtSeriesID.Text
            .Item("TrialVersion") = False
            .Item("ProductID") = txtKey1.Text & txtKey2.Text & txtKey3.Text & txtKey4.Text
        End With

        dtblSecurity.Rows.Add(drow)
        ' The schema is written too, so the reread in updateLanleTorMVersion gets back the column
        ' types.
        dtblSecurity.WriteXml(ExportPath, XmlWriteMode.WriteSchema)

        'update version infor
        Call updateLanleTorMVersion()


    End Sub

    'update M_Version
    Private Sub updateLanleTorMVersion()
        ' The Try also covers opening and reading the file. A failure there skips the version
        ' update, and the upgrade still shows as successful.
        Try
            Dim dtblVer As DataTable
            Dim fileOut As System.IO.FileStream
            Dim dset As DataSet
            dset = New DataSet
            ' This reads back the file just written by updateLanleTor, so it must run after
            ' that WriteXml. The stream is closed before writing to the same path.
            fileOut = New System.IO.FileStream(ExportPath, IO.FileMode.Open)
            dset.ReadXml(fileOut)
            fileOut.Close()

            ' A new one-row M_Version table carries the current strEPSVer and strPatchVer values.
            dtblVer = New DataTable("M_Version")

            With dtblVer
                .Columns.Add("EPSVersion", GetType(String))
                .Columns.Add("PatchVersion", GetType(String))
            End With

            Dim drow As DataRow = dtblVer.NewRow()

            drow.Item("EPSVersion") = strEPSVer
            drow.Item("PatchVersion") = strPatchVer

            dtblVer.Rows.Add(drow)

            ' If the file already holds an M_Version table, Add throws. The catch below then drops
            ' the version update silently, leaving the file as updateLanleTor wrote it.
            dset.Tables.Add(dtblVer)
            ' The whole dataset, including the security table just read back, is written over the
            ' same file together with M_Version.
            dset.WriteXml(ExportPath, XmlWriteMode.WriteSchema)
        Catch ex As Exception

        End Try

    End Sub


    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        ' objMdiParent is typed Object, so this property is resolved at run time. It is set before
        ' Application.Restart closes the forms and starts a new instance.
        objMdiParent.blnShowCloseApplicationMsg = True

        Application.Restart()
    End Sub
End Class
