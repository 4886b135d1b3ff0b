' Provides the designer panel for the shortcut options. It keeps the entry ID and path text boxes,
' the retrieval radio buttons and the root checkbox in step with Value, which is a serialized
' ShortcutClass string. UpdatePropertyPane copies Value into the controls, and each control's
' change handler calls Save to write the controls back into Value. The Updating flag blocks those
' handlers while UpdatePropertyPane is setting controls, so a half-updated pane is never
' serialized.
Imports Laserfiche.ComponentModel
Imports Laserfiche.UI
Imports Laserfiche.UI.EditPanel
Imports Laserfiche.UI.EditPanel.PropertyEditors

Public Class ShortcutControl
    Inherits EditPanelControlBase

    ''' <summary>
    ''' True only while UpdatePropertyPane is setting controls. The handlers check it to skip Save.
    ''' </summary>
    Private Updating As Boolean = False

    Public Overrides Sub Load()
        MyBase.Load()
    End Sub

    Protected Overrides Sub OnValueChanged(e As Laserfiche.ComponentModel.PropertyValueChangedEventArgs)
        MyBase.OnValueChanged(e)
        UpdatePropertyPane()
    End Sub

    ''' <summary>
    ''' The context lets both text boxes offer workflow tokens through their token buttons before
    ''' the pane is refreshed.
    ''' </summary>
    Protected Overrides Sub OnContextChanged()
        MyBase.OnContextChanged()
        uiEntryIDTextBox.Context = MyBase.Context
        uiEntryPathTextBox.Context = MyBase.Context
        uiEntryPathTextBox.ShowTokenButton = True
        uiEntryIDTextBox.ShowTokenButton = True
        UpdatePropertyPane()
    End Sub

    ''' <summary>
    ''' Writes "ID" or "PATH", the values Execute compares against.
    ''' </summary>
    Public Overrides Sub Save()
        Dim shortcutOptions As New ShortcutClass
        With shortcutOptions
            .ID = uiEntryIDTextBox.Text
            .Path = uiEntryPathTextBox.Text
            .OpenAsRoot = uiRootNodeCheckbox.Checked
            If uiEntryByIDRadioButton.Checked = True Then
                .RetrieveByMethod = "ID"
            Else
                .RetrieveByMethod = "PATH"
            End If
        End With

        Me.Value = ObjectSerializer.Serialize(shortcutOptions)
    End Sub

    Protected Sub UpdatePropertyPane()
        Try
            ' If deserialization fails, a message box is shown and Finally still clears Updating.
            Dim shortcutOptions As ShortcutClass = ObjectSerializer.Deserialize(Of ShortcutClass)(CStr(Me.Value))
            Updating = True

            uiEntryIDTextBox.Text = shortcutOptions.ID
            uiEntryPathTextBox.Text = shortcutOptions.Path
            uiRootNodeCheckbox.Checked = shortcutOptions.OpenAsRoot
            ' If RetrieveByMethod is neither value, both radio buttons end up unchecked.
            uiEntryByIDRadioButton.Checked = (shortcutOptions.RetrieveByMethod = "ID")
            uiEntryByPathRadioButton.Checked = (shortcutOptions.RetrieveByMethod = "PATH")


        Catch ex As Exception
            LfMessageBox.Show(ex.Message, "Error", LfMessageBoxConfiguration.OK_Error)
        Finally
            Updating = False
        End Try
    End Sub

    Private Sub uiEntryIDTextBox_ValueChanged(sender As Object, e As Laserfiche.ComponentModel.PropertyValueChangedEventArgs) Handles uiEntryIDTextBox.ValueChanged
        If Updating = False Then
            Save()
        End If
    End Sub

    Private Sub uiEntryPathTextBox_ValueChanged(sender As Object, e As Laserfiche.ComponentModel.PropertyValueChangedEventArgs) Handles uiEntryPathTextBox.ValueChanged
        If Updating = False Then
            Save()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both radio buttons. Switching fires it for the button being unchecked and
    ''' for the one being checked, and only the checked one saves, so each switch saves once.
    ''' </summary>
    Private Sub uiEntryByIDRadioButton_CheckedChanged(sender As Object, e As System.EventArgs) Handles uiEntryByPathRadioButton.CheckedChanged, uiEntryByIDRadioButton.CheckedChanged
        If Updating = False Then
            If sender.checked = True Then
                Save()
            End If
        End If
    End Sub

    Private Sub uiRootNodeCheckbox_CheckedChanged(sender As Object, e As System.EventArgs) Handles uiRootNodeCheckbox.CheckedChanged
        If Updating = False Then
            Save()
        End If
    End Sub
End Class
