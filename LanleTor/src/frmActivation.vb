' A multi-page activation wizard runs on a single form, with each group box acting as one page and
' each button handler hiding the current box and docking the next to fill the form. The user
' chooses to type a key, to look the key up over the internet by series ID, or to stay on trial,
' and both key paths are checked by VerifyLicenseKey before anything is saved. Saving adds a row
' to the shared dtblSecurity table and writes it to ExportPath as XML. CreateVersionTable then
' reopens that file and adds an M_Version table. The caller must set blnExpiry and blnFirstTime
' before the form loads, because they choose the notice text and what the not-activating Finish
' button does.
Imports System.IO
Imports LanleTor.clsSecurityModule

Public Class frmActivation
    ''' <summary>
    ''' When True, the trial has ended: the notice text says so, and btnNotFinish exits the
    ''' application instead of restarting it.
    ''' </summary>
    Public blnExpiry As Boolean
    ''' <summary>
    ''' This is read only on the trial path, where True makes the not-activating Finish save a trial
    ''' record before restarting.
    ''' </summary>
    Public blnFirstTime As Boolean
    Private gclsSecurities As New clsSecurity

    ''' <summary>
    ''' The wizard opens on the data page, with the series box prefilled from strActivationKey.
    ''' </summary>
    Private Sub frmActivation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblNot.Text = lblNotString()
        txtSeries.Text = strActivationKey
        With gboData
            .Visible = True
            .BackColor = Color.Transparent
            .Dock = DockStyle.Fill
        End With
    End Sub

    ''' <summary>
    ''' This picks one of two fixed messages by blnExpiry, and the result is used only to fill
    ''' lblNot at load.
    ''' </summary>
    Private Function lblNotString() As String
        Dim str As String = ""

        If Not blnExpiry Then
            str = "After 30 days(s), you must activate FinEPS before you can " & vbCrLf & "continue to use it." & vbCrLf & vbCrLf & "Please click the ""Finish"" button to close this wizard and restart " & vbCrLf & "the application to continue your trial."
        Else
            str = "Your trial period for FinEPS has been exceeded. You must activate " & vbCrLf & "FinEPS before you can continue to use it." & vbCrLf & vbCrLf & "Please click the ""Finish"" button to close this wizard and application."
        End If

        Return str
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel on the data page goes straight to the not-activating page and skips the question
        ' page.
        gboVisibleInvisible(gboNot, gboData)
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        gboVisibleInvisible(gboQuestion, gboData)
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        gboVisibleInvisible(gboData, gboQuestion)
    End Sub

    Private Sub btnQuestionNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuestionNext.Click
        Dim strError As String

        ' If no option is checked, the user is warned and the handler stops, so no page changes.
        If rbtnYes.Checked = False And rbtnWeb.Checked = False And rbtnNo.Checked = False Then
            strError = clsSecurityModule.strErrorSelect(rbtnYes.Text, rbtnWeb.Text, rbtnNo.Text)
            MsgBox(strError, MsgBoxStyle.Exclamation, clsSecurityModule.strMsgBoxTitle)
            Return
        End If

        ' The four key boxes are cleared and enabled on every pass, so keys typed earlier or
        ' locked by a web lookup don't carry over after the user comes back with Back.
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
            With gboActivate
                .Visible = True
                .BackColor = Color.Transparent
                .Dock = DockStyle.Fill
            End With
            ' The product text joins the series and the unique key with " - ", so series "ABC" and
            ' key "X1" give "ABC - X1".
            txtProduct.Text = txtSeries.Text & " - " & strUniqueKey

        ElseIf rbtnWeb.Checked = True Then
            ' Returning here leaves the question page showing, because it is hidden only at the
            ' end of this handler.
            If txtSeries.Text = "" Then
                MsgBox(strErrSeriesID, MsgBoxStyle.Exclamation, strMsgBoxTitle)
                Return
            End If
            ' Both web buttons stay disabled until the lookup returns.
            btnWebNext.Enabled = False
            btnWebBack.Enabled = False
            With gboWeb
                .Visible = True
                .BackColor = Color.Transparent
                .Dock = DockStyle.Fill
            End With

            ' An element 0 of "false" marks a failed lookup, and then only Back is re-enabled.
            ' Otherwise, elements 1 to 4 fill the key boxes and are locked so the user can't edit
            ' them.
            Dim strArrWebKey() As String = clsSecurityModule.gclsRegsiterUser.gf_RetrieveInternetKey(txtSeries.Text)
            If Not strArrWebKey(0) = "false" Then
                btnWebNext.Enabled = True
                btnWebBack.Enabled = True
                txtKey1.Text = strArrWebKey(1)
                txtKey1.Enabled = False
                txtKey2.Text = strArrWebKey(2)
                txtKey2.Enabled = False
                txtKey3.Text = strArrWebKey(3)
                txtKey3.Enabled = False
                txtKey4.Text = strArrWebKey(4)
                txtKey4.Enabled = False
                txtProduct.Text = txtSeries.Text & " - " & clsSecurityModule.strUniqueKey

            Else
                btnWebBack.Enabled = True
            End If

        Else
            With gboNot
                .Visible = True
                .BackColor = Color.Transparent
                .Dock = DockStyle.Fill
            End With
        End If

        ' This runs for all three choices once the checks pass, so the question page gives way to
        ' whichever page was shown above.
        With gboQuestion
            .Visible = False
            .Dock = DockStyle.None
        End With
    End Sub

    Private Sub btnWebBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWebBack.Click
        gboVisibleInvisible(gboQuestion, gboWeb)
    End Sub

    Private Sub btnWebNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWebNext.Click
        gboVisibleInvisible(gboActivate, gboWeb)
    End Sub

    Private Sub btnNotFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotFinish.Click
        ' If the trial has not expired, the application restarts so the trial can continue, and a
        ' first-time user gets a trial record saved first. If it has expired, the application
        ' exits with nothing saved.
        If Not blnExpiry Then
            If blnFirstTime Then pf_SaveCancelRecord()

            Application.Restart()
        Else
            Application.Exit()
        End If
    End Sub

    Private Sub btnActivateBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivateBack.Click
        gboVisibleInvisible(gboQuestion, gboActivate)
    End Sub

    ''' <summary>
    ''' This is the shared page switch: the first box is shown and filled, the second is hidden and
    ''' undocked, so only one page takes up the form at a time.
    ''' </summary>
    Private Sub gboVisibleInvisible(ByVal gboVisible As GroupBox, ByVal gboInvisible As GroupBox)
        With gboVisible
            .Visible = True
            .BackColor = Color.Transparent
            .Dock = DockStyle.Fill
        End With

        With gboInvisible
            .Visible = False
            .BackColor = Color.Transparent
            .Dock = DockStyle.None
        End With
    End Sub

    Private Sub btnActivateNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivateNext.Click
        If txtSeries.Text = "" Then
            MsgBox(strErrSeriesID, MsgBoxStyle.Exclamation, strMsgBoxTitle)
        ElseIf txtKey1.Text = "" And txtKey2.Text = "" And txtKey3.Text = "" And txtKey4.Text = "" Then
            MsgBox(strErrActivationCode, MsgBoxStyle.Exclamation, strMsgBoxTitle)
        ElseIf clsSecurityModule.VerifyLicenseKey(txtSeries.Text, txtKey1.Text, txtKey2.Text, txtKey3.Text, txtKey4.Text) Then
            pf_SaveRecord()
        Else
            MsgBox(strErrInvalid, MsgBoxStyle.Exclamation, strMsgBoxTitle)
            ' On an invalid key, the activation page stays open for another try.
            Return
        End If


    End Sub

    Private Sub pf_SaveRecord()
        Dim myRow As DataRow

        'Ver1.0.2.0 - add remove duplicate record
        Dim intRowIndex As Integer = 0


        ' The loop deletes at most one row, the first whose RegisterUnique matches, so
        ' re-activating on the same machine replaces the earlier record instead of adding a second
        ' one.
        myRow = clsSecurityModule.dtblSecurity.NewRow
        'Find anay same register unique and remove it
        While intRowIndex < clsSecurityModule.dtblSecurity.Rows.Count
            If clsSecurityModule.dtblSecurity.Rows(intRowIndex).Item("RegisterUnique") = clsSecurityModule.strUniqueKey Then
                clsSecurityModule.dtblSecurity.Rows(intRowIndex).Delete()
                Exit While
            End If
            intRowIndex = intRowIndex + 1
        End While


        With myRow
            .Item("CompanyName") = txtCompany.Text
            .Item("CompanyRegister") = txtNo.Text
            .Item("RegisterUser") = txtPerson.Text
            .Item("RegisterUnique") = clsSecurityModule.strUniqueKey
            .Item("ActivationKey") = txtSeries.Text
            .Item("RegisterKey") = ""
            ' Either key path marks the row as a full version. The other branch marks it as a
            ' trial and stores today's date in ActivationKey, formatted as the day, the short
            ' month name and a four-digit year.
            If rbtnYes.Checked = True Or rbtnWeb.Checked = True Then
                .Item("TrialVersion") = False
            Else
                .Item("TrialVersion") = True
                .Item("ActivationKey") = Format(Now, "dd MMM yyyy")
            End If
            ' ProductID is the four key parts joined with no separator.
            .Item("ProductID") = txtKey1.Text & txtKey2.Text & txtKey3.Text & txtKey4.Text
        End With

        clsSecurityModule.dtblSecurity.Rows.Add(myRow)
        ' WriteSchema keeps the column types in the file, so a later ReadXml gets them back.
        clsSecurityModule.dtblSecurity.WriteXml(clsSecurityModule.ExportPath, XmlWriteMode.WriteSchema)

        ' Index 8 is the ninth character of the series ID, so the ID must be at least nine
        ' characters long or Substring throws. Only a "5" there together with the Standard edition
        ' calls UpdateFMergeInfo.
        If txtSeries.Text.Substring(CInt("8"), 1) = "5" And myApplicationProfile.ApplicationEdition = "Standard" Then
            gclsSecurities.UpdateFMergeInfo()
        End If

        ' This must come after WriteXml, because CreateVersionTable reads back the file that was
        ' just written.
        CreateVersionTable()

        ' Showing gboYes ends the wizard, and its Finish button restarts the application.
        With gboYes
            .Visible = True
            .BackColor = Color.Transparent
            .Dock = DockStyle.Fill
        End With

        With gboActivate
            .Visible = False
            .Dock = DockStyle.None
        End With

    End Sub

    ''' <summary>
    ''' This saves a trial record with the same columns as pf_SaveRecord, but it always sets
    ''' TrialVersion to True, puts today's date in ActivationKey and doesn't remove an earlier row
    ''' with the same RegisterUnique.
    ''' </summary>
    Private Sub pf_SaveCancelRecord()
        Dim myRow As DataRow

        myRow = clsSecurityModule.dtblSecurity.NewRow
        With myRow
            .Item("CompanyName") = txtCompany.Text
            .Item("CompanyRegister") = txtNo.Text
            .Item("RegisterUser") = txtPerson.Text
            .Item("RegisterUnique") = strUniqueKey
            .Item("ActivationKey") = Format(Now, "dd MMM yyyy")
            .Item("RegisterKey") = ""
            .Item("ProductID") = txtKey1.Text & txtKey2.Text & txtKey3.Text & txtKey4.Text
            .Item("TrialVersion") = True
        End With

        clsSecurityModule.dtblSecurity.Rows.Add(myRow)
        clsSecurityModule.dtblSecurity.WriteXml(clsSecurityModule.ExportPath, XmlWriteMode.WriteSchema)

        CreateVersionTable()
    End Sub

    ''' <summary>
    ''' This reads every table in the file into a fresh DataSet, adds a single-row M_Version table
    ''' holding strEPSVer and strPatchVer, and rewrites the file with its schema. Any exception is
    ''' swallowed, which leaves the file as the earlier WriteXml left it.
    ''' </summary>
    Private Sub CreateVersionTable()
        Dim dtblVer As DataTable
        Dim drVer As DataRow
        Dim fsSecurity As FileStream
        Dim dsSecurity As DataSet

        Try
            dsSecurity = New DataSet()
            fsSecurity = New FileStream(clsSecurityModule.ExportPath, FileMode.Open)
            dsSecurity.ReadXml(fsSecurity)
            fsSecurity.Close()

            dtblVer = New DataTable("M_Version")


            With dtblVer
                .Columns.Add("EPSVersion", GetType(System.String))
                .Columns.Add("PatchVersion", GetType(System.String))
            End With

            drVer = dtblVer.NewRow
            drVer("EPSVersion") = clsSecurityModule.strEPSVer
            drVer("PatchVersion") = clsSecurityModule.strPatchVer

            dtblVer.Rows.Add(drVer)

            dsSecurity.Tables.Add(dtblVer)
            dsSecurity.WriteXml(clsSecurityModule.ExportPath, XmlWriteMode.WriteSchema)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The application restarts so that it starts up again with the newly saved activation record
    ''' in place.
    ''' </summary>
    Private Sub btnYesFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYesFinish.Click
        Application.Restart()
    End Sub
End Class
