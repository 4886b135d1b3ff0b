' Stand-in for the LogicNP.CryptoLicensing library, built as its own assembly of that name so that the plug-in
' can embed it and serve it from CreateLfeShortcutActivity.CurrentDomain_AssemblyResolve. It holds no key and
' verifies no licence code: without a code the status is NotValidated, with any code it is Invalid, and it is
' never Valid.

Public Enum LicenseStatus
    NotValidated
    Valid
    Invalid
End Enum

Public Class CryptoLicense
    Implements IDisposable

    ''' <summary>
    ''' The licence code to check, as the user entered it.
    ''' </summary>
    Public Property LicenseCode As String

    Public ReadOnly Property Status As LicenseStatus
        Get
            If String.IsNullOrEmpty(LicenseCode) Then
                Return LicenseStatus.NotValidated
            End If
            Return LicenseStatus.Invalid
        End Get
    End Property

    Public Function IsEvaluationLicense() As Boolean
        Return False
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
