Imports System.ServiceModel

''' <summary>
''' Activates the product with its licence key at the licence server named by the endpoint in the
''' add-in's configuration. Only a registration number above 0 is stored; any other answer is shown.
''' </summary>
Public Class Registration

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        TBkey.Text = ThisAddIn.PGexiskey
    End Sub

    Private Sub BTactivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTactivate.Click
        Dim key As String = TBkey.Text.Trim
        Dim factory As New ChannelFactory(Of SeltevanRegistration.ISeltevanRegistration)("BasicHttpBinding_ISeltevanRegistration")
        Try
            LBanswer.Text = "Contacting the license server..."
            LBanswer.Refresh()
            Dim service As SeltevanRegistration.ISeltevanRegistration = factory.CreateChannel()
            Dim answer As String = service.SeltevanWS_register_product(key, ThisAddIn.CNSTkey)
            If IsNumeric(answer) AndAlso CInt(answer) > 0 Then
                Dim expiration As String = service.SeltevanWS_get_product_registration(key, CInt(answer))
                Dim r1 As New registry
                r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_seltevan1", answer, True)
                r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_seltevan2", key, True)
                r1.write_registry_valye(ThisAddIn.CNSTregistryhive, "_seltevan3", expiration, True)
                ThisAddIn.PGregistrationid = answer
                ThisAddIn.PGexiskey = key
                ThisAddIn.PGexpirationDate = expiration
                LBanswer.Text = "This product has been activated. Expiration date: " & expiration
            Else
                LBanswer.Text = answer
            End If
        Catch ex As Exception
            LBanswer.Text = "The license server could not be reached: " & ex.GetBaseException().Message
        Finally
            factory.Abort()
        End Try
    End Sub

End Class
