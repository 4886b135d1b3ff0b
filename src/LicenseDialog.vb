''' <summary>
''' Shows the details of the licence from LicenseModule.CreateLicense() and takes a licence code, which it
''' stores where LicenseModule keeps it.
''' </summary>
Public Class LicenseDialog

    Private Sub LicenseDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowLicenseDetails()
    End Sub

    Private Sub ShowLicenseDetails()
        Using license As LogicNP.CryptoLicensing.CryptoLicense = LicenseModule.CreateLicense()
            lblStatus.Text = "Status: " & license.Status.ToString()
            lblEvaluation.Text = "Evaluation license: " & IIf(license.IsEvaluationLicense(), "Yes", "No")
            txtLicenseCode.Text = license.LicenseCode
        End Using
    End Sub

    Private Sub btnStore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStore.Click
        LicenseModule.StoreLicenseCode(txtLicenseCode.Text)
        ShowLicenseDetails()
    End Sub

End Class
