<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DestinationControl
    Inherits Laserfiche.UI.EditPanel.EditPanelControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.uiFilenameTextBox = New Laserfiche.Custom.Activities.UI.TextboxEditControl()
        Me.uiFolderTextBox = New Laserfiche.Custom.Activities.UI.TextboxEditControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.uiCreateRadioButton = New System.Windows.Forms.RadioButton()
        Me.uiWarnRadioButton = New System.Windows.Forms.RadioButton()
        Me.uiErrorRadioButton = New System.Windows.Forms.RadioButton()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'uiFilenameTextBox
        '
        Me.uiFilenameTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiFilenameTextBox.BackColor = System.Drawing.Color.Transparent
        Me.uiFilenameTextBox.Context = Nothing
        Me.uiFilenameTextBox.IsValid = True
        Me.uiFilenameTextBox.Location = New System.Drawing.Point(0, 13)
        Me.uiFilenameTextBox.Margin = New System.Windows.Forms.Padding(0)
        Me.uiFilenameTextBox.MaxLength = 32767
        Me.uiFilenameTextBox.Name = "uiFilenameTextBox"
        Me.uiFilenameTextBox.Provider = Nothing
        Me.uiFilenameTextBox.ReadOnly = False
        Me.uiFilenameTextBox.RightToLeftLayout = False
        Me.uiFilenameTextBox.Size = New System.Drawing.Size(238, 20)
        Me.uiFilenameTextBox.SupportsGoToDefinition = False
        Me.uiFilenameTextBox.TabIndex = 1
        Me.uiFilenameTextBox.Theme = Nothing
        Me.uiFilenameTextBox.TypeConverter = Nothing
        Me.uiFilenameTextBox.UITypeEditor = Nothing
        Me.uiFilenameTextBox.ValidationMessage = Nothing
        Me.uiFilenameTextBox.Value = Nothing
        '
        'uiFolderTextBox
        '
        Me.uiFolderTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiFolderTextBox.BackColor = System.Drawing.Color.Transparent
        Me.uiFolderTextBox.Context = Nothing
        Me.uiFolderTextBox.IsValid = True
        Me.uiFolderTextBox.Location = New System.Drawing.Point(0, 52)
        Me.uiFolderTextBox.Margin = New System.Windows.Forms.Padding(0)
        Me.uiFolderTextBox.MaxLength = 32767
        Me.uiFolderTextBox.Name = "uiFolderTextBox"
        Me.uiFolderTextBox.Provider = Nothing
        Me.uiFolderTextBox.ReadOnly = False
        Me.uiFolderTextBox.RightToLeftLayout = False
        Me.uiFolderTextBox.Size = New System.Drawing.Size(238, 20)
        Me.uiFolderTextBox.SupportsGoToDefinition = False
        Me.uiFolderTextBox.TabIndex = 3
        Me.uiFolderTextBox.Theme = Nothing
        Me.uiFolderTextBox.TypeConverter = Nothing
        Me.uiFolderTextBox.UITypeEditor = Nothing
        Me.uiFolderTextBox.ValidationMessage = Nothing
        Me.uiFolderTextBox.Value = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Path:"
        Me.ToolTip.SetToolTip(Me.Label1, "Value can be local path, mapped drive and path, or UNC path")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Filename:"
        Me.ToolTip.SetToolTip(Me.Label2, "Value will be resolved to a safe filename on execution.")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(0, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "If path does not exist:"
        '
        'uiCreateRadioButton
        '
        Me.uiCreateRadioButton.AutoSize = True
        Me.uiCreateRadioButton.Checked = True
        Me.uiCreateRadioButton.Location = New System.Drawing.Point(13, 94)
        Me.uiCreateRadioButton.Name = "uiCreateRadioButton"
        Me.uiCreateRadioButton.Size = New System.Drawing.Size(64, 17)
        Me.uiCreateRadioButton.TabIndex = 5
        Me.uiCreateRadioButton.TabStop = True
        Me.uiCreateRadioButton.Text = "Create it"
        Me.uiCreateRadioButton.UseVisualStyleBackColor = True
        '
        'uiWarnRadioButton
        '
        Me.uiWarnRadioButton.AutoSize = True
        Me.uiWarnRadioButton.Location = New System.Drawing.Point(13, 117)
        Me.uiWarnRadioButton.Name = "uiWarnRadioButton"
        Me.uiWarnRadioButton.Size = New System.Drawing.Size(164, 17)
        Me.uiWarnRadioButton.TabIndex = 7
        Me.uiWarnRadioButton.Text = "Create it and report a warning"
        Me.uiWarnRadioButton.UseVisualStyleBackColor = True
        '
        'uiErrorRadioButton
        '
        Me.uiErrorRadioButton.AutoSize = True
        Me.uiErrorRadioButton.Location = New System.Drawing.Point(13, 140)
        Me.uiErrorRadioButton.Name = "uiErrorRadioButton"
        Me.uiErrorRadioButton.Size = New System.Drawing.Size(96, 17)
        Me.uiErrorRadioButton.TabIndex = 9
        Me.uiErrorRadioButton.Text = "Report an error"
        Me.uiErrorRadioButton.UseVisualStyleBackColor = True
        '
        'DestinationControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uiErrorRadioButton)
        Me.Controls.Add(Me.uiWarnRadioButton)
        Me.Controls.Add(Me.uiCreateRadioButton)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.uiFolderTextBox)
        Me.Controls.Add(Me.uiFilenameTextBox)
        Me.Name = "DestinationControl"
        Me.Size = New System.Drawing.Size(224, 157)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiFilenameTextBox As Laserfiche.Custom.Activities.UI.TextboxEditControl
    Friend WithEvents uiFolderTextBox As Laserfiche.Custom.Activities.UI.TextboxEditControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents uiCreateRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents uiWarnRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents uiErrorRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip

End Class
