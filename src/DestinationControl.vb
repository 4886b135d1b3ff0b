Imports Laserfiche.UI

Public Class DestinationControl
    Inherits Laserfiche.UI.EditPanel.EditPanelControlBase
    ''' <summary>
    ''' Set while UpdatePropertyPane copies the stored value into the controls, so the change
    ''' handlers do not call Save and overwrite the value partway through loading.
    ''' </summary>
    Private Updating As Boolean = False

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' This is called once, after the provider is first set
    ''' </summary>
    Public Overrides Sub Load()
        MyBase.Load()
    End Sub


    ''' <summary>
    ''' This is called whenever the value has changed
    ''' </summary>
    Protected Overrides Sub OnValueChanged(ByVal e As Laserfiche.ComponentModel.PropertyValueChangedEventArgs)
        MyBase.OnValueChanged(e)

        UpdatePropertyPane()
    End Sub


    ''' <summary>
    ''' This is called whenever the context changed, or if it is set the first time.
    ''' If the context changes, this is called before OnValueChanged and Validate
    ''' </summary>
    Protected Overrides Sub OnContextChanged()
        MyBase.OnContextChanged()

        uiFolderTextBox.Context = Context
        uiFilenameTextBox.Context = Context

        uiFilenameTextBox.ShowTokenButton = True
        uiFolderTextBox.ShowTokenButton = True

        UpdatePropertyPane()
    End Sub

    ''' <summary>
    ''' Stores the current settings of this panel in the property value
    ''' </summary>
    Public Overrides Sub Save()
        Dim config As New DestinationClass

        With config
            .FileName = uiFilenameTextBox.Text
            .Folder = uiFolderTextBox.Text

            ' Select Case True takes the first checked button. If none is checked, CreateFolder
            ' keeps its CREATE default.
            Select Case True
                Case uiCreateRadioButton.Checked
                    .CreateFolder = "CREATE"
                Case uiWarnRadioButton.Checked
                    .CreateFolder = "WARN"
                Case uiErrorRadioButton.Checked
                    .CreateFolder = "ERROR"
            End Select
        End With

        ' Value holds the XML text, or Nothing if serialization failed.
        Value = ObjectSerializer.Serialize(config)
    End Sub


    ''' <summary>
    ''' Using the settings from the property value, updates the UI
    ''' </summary>
    Protected Sub UpdatePropertyPane()
        Try
            ' An empty Value yields a DestinationClass with defaults, so a new step shows "Create
            ' it" selected.
            Dim dConfig As DestinationClass = ObjectSerializer.Deserialize(Of DestinationClass)(Value)
            Updating = True

            uiFilenameTextBox.Text = dConfig.FileName
            uiFolderTextBox.Text = dConfig.Folder
            ' Comparisons are case-sensitive. A stored value other than CREATE, WARN or ERROR
            ' leaves all three buttons unchecked.
            uiCreateRadioButton.Checked = (dConfig.CreateFolder = "CREATE")
            uiWarnRadioButton.Checked = (dConfig.CreateFolder = "WARN")
            uiErrorRadioButton.Checked = (dConfig.CreateFolder = "ERROR")

        Catch ex As Exception
            LfMessageBox.Show(ex.Message, "Error", LfMessageBoxConfiguration.OK_Error)
        Finally
            Updating = False
        End Try


    End Sub

    ''' <summary>
    ''' This is called whenever the value of the textbox has changed
    ''' </summary>
    Private Sub uiFilenameTextBox_ValueChanged(ByVal sender As Object, ByVal e As Laserfiche.ComponentModel.PropertyValueChangedEventArgs) Handles uiFilenameTextBox.ValueChanged

        If Not Updating Then
            'Update the value of the property pane
            Save()
        End If
    End Sub

    ''' <summary>
    ''' This is called whenever the value of the textbox has changed
    ''' </summary>
    Private Sub uiFolderTextBox_ValueChanged(ByVal sender As Object, ByVal e As Laserfiche.ComponentModel.PropertyValueChangedEventArgs) Handles uiFolderTextBox.ValueChanged

        If Not Updating Then
            'Update the value of the property pane
            Save()
        End If
    End Sub

    ''' <summary>
    ''' This is called whenever the value of a radio button has changed
    ''' </summary>
    Private Sub uiCreateRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles uiCreateRadioButton.CheckedChanged, uiErrorRadioButton.CheckedChanged, uiWarnRadioButton.CheckedChanged
        ' Unchecking the previous button also raises CheckedChanged. Only the newly checked button
        ' saves, so one click saves once.
        If Not Updating AndAlso sender.checked Then
            'Update the value of the property pane
            Save()
        End If
    End Sub

End Class
