''' <summary>
''' EditPanel to license toolkit activities or view licensing details.
''' </summary>
''' <remarks></remarks>
Public Class LicenseControl

#Region "CodeBase"
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Both the host and a click on the label open the licensing dialog through this method.
    ''' </summary>
    Public Overrides Sub EditProperty()
        ShowLicenseDialog()
    End Sub

    Protected Sub ShowLicenseDialog()
        Try
            ' Using disposes the dialog once it closes. Errors are shown to the user instead of
            ' being thrown.
            Using aLicenseDialog As New LicenseDialog
                aLicenseDialog.ShowDialog()
            End Using
        Catch ex As System.Exception
            Laserfiche.UI.LfMessageBox.Show(ex.Message, "Error", Laserfiche.UI.LfMessageBoxConfiguration.OK_Error)
        End Try
    End Sub

    Private Sub lblSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSetup.Click
        EditProperty()

    End Sub

    Private Sub lblSetup_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSetup.MouseEnter
        ' The label is tinted to RGB 184,209,248 while the pointer is over it, and MouseLeave sets
        ' RGB 219,235,253.
        Me.lblSetup.BackColor = System.Drawing.Color.FromArgb(184, 209, 248)

    End Sub

    Private Sub lblSetup_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSetup.MouseLeave
        Me.lblSetup.BackColor = System.Drawing.Color.FromArgb(219, 235, 253)

    End Sub
#End Region

End Class
