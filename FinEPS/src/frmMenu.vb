''' <summary>
''' Swaps the background logo of any control named "panelBack" when the menu form gains or loses
''' focus. The Activated and Deactivate handlers pass a flag to the parameterless Background
''' overload. That overload walks the form's top-level controls and hands every container to the
''' recursive overload, so the panel is found at any nesting depth. Only leaf controls are tested,
''' so a "panelBack" panel that itself holds child controls is descended into and never gets its
''' image changed.
''' </summary>
Public Class frmMenu
    Private Sub frmMenu_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Background(True)
    End Sub

    Private Sub frmMenu_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Background(False)
    End Sub

    Private Sub Background(ByRef activate As Boolean)
        Dim ctrl As Control
        For Each ctrl In Me.Controls
            ' A control with children is treated as a container and searched recursively instead
            ' of being checked itself.
            If ctrl.Controls.Count > 0 Then
                Background(ctrl, activate)
            Else
                If TypeOf (ctrl) Is Panel Then
                    If ctrl.Name = "panelBack" Then
                        If activate = True Then
                            ctrl.BackgroundImage = My.Resources.ActivateLogo
                        Else
                            ctrl.BackgroundImage = My.Resources.DeactivateLogo
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same leaf test as the form-level overload, applied to one container's children and recursing
    ''' until leaves are reached.
    ''' </summary>
    Private Sub Background(ByRef ctrl As Control, ByRef activate As Boolean)
        Dim ctrlChild As Control
        For Each ctrlChild In ctrl.Controls
            If ctrlChild.Controls.Count > 0 Then
                Background(ctrlChild, activate)
            Else
                If TypeOf (ctrlChild) Is Panel Then
                    If ctrlChild.Name = "panelBack" Then
                        If activate = True Then
                            ctrlChild.BackgroundImage = My.Resources.ActivateLogo
                        Else
                            ctrlChild.BackgroundImage = My.Resources.DeactivateLogo
                        End If
                    End If
                End If
            End If
        Next
    End Sub
End Class
