Module globalModule
    Public gclsError As New clsError()

    Public Sub gf_ApplicationMain()
        ' Failures are ignored, which leaves the gclsError created by the field initializer in
        ' place.
        Try
            'Initial Resources for error handler 
            clsError.resourcesError.InitializeResources()

            'Initial error handler
            gclsError = New clsError()

        Catch ex As Exception
        End Try
    End Sub
End Module
