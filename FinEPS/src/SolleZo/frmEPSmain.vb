' Runs the start screen: on load it reads an activation string array from the security object,
' sets the trial, expiry, first-use and edition flags from it, then counts rows in tblMain to
' decide whether Open is enabled. The same array is read again once the form is shown, to open the
' activation form by itself. Each navigation button shows another form and hides this one rather
' than closing it.
Imports FinEPS
Namespace Global.SolleZo
Public Class frmEPSmain


    Dim gclsSecurity As LanleTor.clsSecurity
    ''' <summary>
    ''' Filled by Load; Shown reads it too, so Load must run first. Element 0 is compared with
    ''' "true" or "false", elements 1 and 2 are only checked for being non-empty, and element 3 is
    ''' compared with "professional".
    ''' </summary>
    Dim strActivate() As String
    Dim blnFirstTimeUSe As Boolean


    Public Sub frmEPSmain_Load(ByVal sender As System.Object, _
                  ByVal e As System.EventArgs) _
                  Handles MyBase.Load
        Dim IntResult As Integer
        Dim strSQL As String
        Try

            gclsSecurity = New LanleTor.clsSecurity
            strActivate = gclsSecurity.gf_LoadSecurity()

            '  check if activated
            If strActivate(0).ToLower = "true" Then
                ' ToLower makes the match case-insensitive, so "True" also counts as activated;
                ' any other text means trial.
                lblActivate.Visible = False
                blnTrialVersion = False
            Else
                lblActivate.Visible = True
                blnTrialVersion = True
            End If

            'check if expiry date exceed
            If strActivate(1).Length > 0 Then
                ' Any non-empty text in element 1 counts as expired; its content is never read.
                blnActivateExpired = True
            Else
                blnActivateExpired = False
            End If

            ' check if first time use
            If strActivate(2).Length > 0 Then
                blnFirstTimeUSe = True
            Else
                blnFirstTimeUSe = False
            End If

            ' check if Professional edition
            If strActivate(3).ToLower = "professional" Then
                blnProfessionalEdition = True
            Else
                blnProfessionalEdition = False
            End If

        Catch ex As Exception
            ' After an error is reported, Load still goes on to the record count below.
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, strErrorMsgTitle)
        End Try

        ' Retrieve main records count from Sys.mdb database
        strSQL = "SELECT Count(ID) FROM tblMain"
        ' An empty tblMain returns 0, which disables Open, so only New, Restore or Network lead
        ' on.
        IntResult = clsLibrary.SelectInt32FromSysDB(strSQL)

        ' If recrsd detec enables open company buttons
        If IntResult > 0 Then
            btnOpen.Enabled = True
        Else
            btnOpen.Enabled = False
        End If

    End Sub
    Private Sub frmEPSmain_Shown(ByVal sender As Object, _
             ByVal e As EventArgs) _
             Handles Me.Shown


        ' Activation opens when element 0 is "false" and element 1 or 2 is non-empty; an element 0
        ' of, say, "no" skips both checks, although Load treated it as trial.
        If strActivate(0).ToLower = "false" And strActivate(1).Length > 0 Then
            showActivatteForm()
        Else
            If strActivate(0).ToLower = "false" And strActivate(2).Length > 0 Then
                showActivatteForm()
            End If
        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        frmSelect.Show()
        Me.Hide()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        frmNewCompany.Show()
        Me.Hide()
    End Sub

    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        frmEPSRestore.Show()
        Me.Hide()
    End Sub

    Private Sub lblActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblActivate.Click
        showActivatteForm()
    End Sub

    Private Sub showActivatteForm()
        Dim frmActivate As New LanleTor.frmActivation
        With frmActivate
            ' The flags are set before Show so the activation form starts in the right mode.
            .blnExpiry = blnActivateExpired
            .blnFirstTime = blnFirstTimeUSe
            .Show()
        End With
        Me.Hide()
    End Sub

    Private Sub btnNetwork_Click(sender As System.Object, e As System.EventArgs) Handles btnNetwork.Click
        frmNetwork.Show()
        Me.Hide()
    End Sub
End Class
End Namespace
