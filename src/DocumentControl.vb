' Lets a user edit a serialized DocumentClass value through a page-number text box, a version text
' box and a view-mode combo box. When the value or the context changes, UpdatePropertyPane
' deserializes the string Value and copies its fields into the controls. When the user edits any
' control, its handler calls Save, which builds a new DocumentClass from the controls' text and
' stores its serialized form back as Value. The Updating flag keeps these two directions apart, so
' filling the controls does not trigger a save.
Imports Laserfiche.ComponentModel

''' <summary>
''' EditPanelControl for editing the value of a <see cref="DocumentClass"/> object.
''' </summary>
''' <remarks></remarks>
Public Class DocumentControl
    Inherits Laserfiche.UI.EditPanel.EditPanelControlBase

    ''' <summary>
    ''' True only while UpdatePropertyPane copies fields into the controls, so the change handlers
    ''' below do not write those programmatic updates back to Value.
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

        ' Both token-capable text boxes get the panel's current context and a token button before
        ' the controls are refilled from Value.
        uiPageNumberTextBox.Context = Me.Context
        uiPageNumberTextBox.ShowTokenButton = True

        uiVersionTextBox.Context = Me.Context
        uiVersionTextBox.ShowTokenButton = True

        UpdatePropertyPane()
    End Sub

    Public Overrides Sub Save()
        ' Depending on whether this EditPanel supports tokens or not,
        ' you want to use either the value or
        ' the Text property of the value control.

        Dim aData As New DocumentClass
        With aData
            .OpenToPage = uiPageNumberTextBox.Text
            .OpenVersion = uiVersionTextBox.Text
            .ViewMode = uiViewModeComboBox.Text
        End With

        Me.Value = ObjectSerializer.Serialize(aData)
    End Sub

    Protected Sub UpdatePropertyPane()
        Try
            ' If Value cannot be deserialized, the exception message is shown and the controls
            ' keep their previous contents, and Finally still clears Updating.
            Dim aDocumentClass As DocumentClass = ObjectSerializer.Deserialize(Of DocumentClass)(CStr(Me.Value))

            Updating = True
            uiPageNumberTextBox.Text = aDocumentClass.OpenToPage
            uiVersionTextBox.Text = aDocumentClass.OpenVersion
            uiViewModeComboBox.SelectedItem = aDocumentClass.ViewMode

        Catch ex As Exception
            Laserfiche.UI.LfMessageBox.Show(ex.Message, "Error", Laserfiche.UI.LfMessageBoxConfiguration.OK_Error)
        Finally
            Updating = False
        End Try
    End Sub

    Private Sub uiPageNumberTextBox_ValueChanged(sender As System.Object, e As PropertyValueChangedEventArgs) Handles uiPageNumberTextBox.ValueChanged
        If Not Updating Then
            Save()
        End If
    End Sub

    Private Sub uiVersionTextBox_ValueChanged(sender As System.Object, e As PropertyValueChangedEventArgs) Handles uiVersionTextBox.ValueChanged
        If Not Updating Then
            Save()
        End If
    End Sub

    Private Sub uiViewModeComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles uiViewModeComboBox.SelectedIndexChanged
        If Not Updating Then
            Save()
        End If
    End Sub

End Class
