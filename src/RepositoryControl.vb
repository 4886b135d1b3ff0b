' Lets a user edit a serialized RepositoryClass value, holding a repository name and a
' Windows-authentication flag, through a text box and a check box. A value or context change
' deserializes the string Value and copies its fields into the controls. User edits call Save,
' which reads the controls back into a new RepositoryClass and stores its serialized form as
' Value. An Updating flag suppresses saves while the controls are being filled.
Imports Laserfiche.ComponentModel

''' <summary>
''' EditPanelControl to edit the value of a <see cref="RepositoryClass"/> object.
''' </summary>
''' <remarks></remarks>
Public Class RepositoryControl
    Inherits Laserfiche.UI.EditPanel.EditPanelControlBase

    ''' <summary>
    ''' Set during UpdatePropertyPane, so the name and check-box handlers skip Save while stored
    ''' fields are copied into the controls.
    ''' </summary>
    Private Updating As Boolean = False

    Public Overrides Sub Load()
        MyBase.Load()

    End Sub

    Protected Overrides Sub OnValueChanged(ByVal e As Laserfiche.ComponentModel.PropertyValueChangedEventArgs)
        MyBase.OnValueChanged(e)

        UpdatePropertyPane()
    End Sub

    Protected Overrides Sub OnContextChanged()
        MyBase.OnContextChanged()

        uiRepositoryNameTextBox.Context = Me.Context
        uiRepositoryNameTextBox.ShowTokenButton = True

        UpdatePropertyPane()
    End Sub

    Public Overrides Sub Save()
        ' Depending on whether this EditPanel supports tokens or not,
        ' you want to use either the value or
        ' the Text property of the value control.

        Dim aData As New RepositoryClass
        With aData
            .Name = uiRepositoryNameTextBox.Text
            ' Every Save writes both fields, so a change to either control replaces the whole
            ' stored object.
            .UseWindowsAuth = uiWindowsAuthCheckbox.Checked
        End With

        Me.Value = ObjectSerializer.Serialize(aData)
    End Sub

    Protected Sub UpdatePropertyPane()
        Try
            Dim aRepositoryClass As RepositoryClass = ObjectSerializer.Deserialize(Of RepositoryClass)(CStr(Me.Value))

            Updating = True
            uiRepositoryNameTextBox.Text = aRepositoryClass.Name
            uiWindowsAuthCheckbox.Checked = aRepositoryClass.UseWindowsAuth

        Catch ex As Exception
            Laserfiche.UI.LfMessageBox.Show(ex.Message, "Error", Laserfiche.UI.LfMessageBoxConfiguration.OK_Error)
        Finally
            Updating = False
        End Try
    End Sub

    Private Sub uiRepositoryNameTextBox_ValueChanged(sender As System.Object, e As PropertyValueChangedEventArgs) Handles uiRepositoryNameTextBox.ValueChanged
        If Not Updating Then
            Save()
        End If
    End Sub

    Private Sub uiWindowsAuthCheckbox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles uiWindowsAuthCheckbox.CheckedChanged
        If Not Updating Then
            Save()
        End If
    End Sub
End Class
