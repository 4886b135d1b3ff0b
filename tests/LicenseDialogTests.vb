Imports System.Windows.Forms
Imports CreateLfeShortcut
Imports LogicNP.CryptoLicensing
Imports Xunit

Public Class LicenseDialogTests

    <Fact>
    Public Sub CodeStoredThroughTheDialogIsTheNextLicencesCode()
        ' Remembers the stored code so Finally can restore it; when no code file exists this is
        ' Nothing, and an empty code is stored instead.
        Dim previousCode As String = LicenseModule.CreateLicense().LicenseCode
        Try
            Using dialog As New LicenseDialog
                ' Show raises Load, which fills the labels and text box from the stored licence.
                dialog.Show()
                Assert.Equal("Evaluation license: No", PanelTests.Find(Of Label)(dialog, "lblEvaluation").Text)
                PanelTests.Find(Of TextBox)(dialog, "txtLicenseCode").Text = "ABCD-1234"
                PanelTests.Find(Of Button)(dialog, "btnStore").PerformClick()
                ' Storing makes the dialog reread the licence, so the status shown is that of the
                ' code just entered.
                Assert.Equal("Status: Invalid", PanelTests.Find(Of Label)(dialog, "lblStatus").Text)
            End Using

            Dim license = LicenseModule.CreateLicense()
            Assert.Equal("ABCD-1234", license.LicenseCode)
            ' The stub never reports Valid, so only that is ruled out.
            Assert.NotEqual(LicenseStatus.Valid, license.Status)
        Finally
            LicenseModule.StoreLicenseCode(If(previousCode, ""))
        End Try
    End Sub

End Class
