''' <summary>
''' Creates the licence that the activity checks and that the licensing dialog shows. The licence code is kept
''' in one file in the user's application data folder; StoreLicenseCode writes it there.
''' </summary>
Public Module LicenseModule

    Private ReadOnly LicenseCodeFile As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "CreateLfeShortcut", "LicenseCode.txt")

    Public Function CreateLicense() As LogicNP.CryptoLicensing.CryptoLicense
        Dim license As New LogicNP.CryptoLicensing.CryptoLicense
        If IO.File.Exists(LicenseCodeFile) Then
            license.LicenseCode = IO.File.ReadAllText(LicenseCodeFile)
        End If
        Return license
    End Function

    Public Sub StoreLicenseCode(licenseCode As String)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(LicenseCodeFile))
        IO.File.WriteAllText(LicenseCodeFile, licenseCode)
    End Sub

End Module
