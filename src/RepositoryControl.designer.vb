<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RepositoryControl
    Inherits Laserfiche.UI.EditPanel.EditPanelControlBase

    'Form overrides dispose to clean up the component list.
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uiRepositoryNameTextBox = New Laserfiche.Custom.Activities.UI.TextboxEditControl()
        Me.uiWindowsAuthCheckbox = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Repository Name:"
        '
        'uiRepositoryNameTextBox
        '
        Me.uiRepositoryNameTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiRepositoryNameTextBox.BackColor = System.Drawing.Color.Transparent
        Me.uiRepositoryNameTextBox.Context = Nothing
        Me.uiRepositoryNameTextBox.IsValid = True
        Me.uiRepositoryNameTextBox.Location = New System.Drawing.Point(0, 13)
        Me.uiRepositoryNameTextBox.Margin = New System.Windows.Forms.Padding(0)
        Me.uiRepositoryNameTextBox.MaxLength = 32767
        Me.uiRepositoryNameTextBox.Name = "uiRepositoryNameTextBox"
        Me.uiRepositoryNameTextBox.Provider = Nothing
        Me.uiRepositoryNameTextBox.ReadOnly = False
        Me.uiRepositoryNameTextBox.RightToLeftLayout = False
        Me.uiRepositoryNameTextBox.ShowTokenButton = False
        Me.uiRepositoryNameTextBox.Size = New System.Drawing.Size(238, 20)
        Me.uiRepositoryNameTextBox.SupportsGoToDefinition = False
        Me.uiRepositoryNameTextBox.TabIndex = 1
        Me.uiRepositoryNameTextBox.Theme = Nothing
        Me.uiRepositoryNameTextBox.TypeConverter = Nothing
        Me.uiRepositoryNameTextBox.UITypeEditor = Nothing
        Me.uiRepositoryNameTextBox.ValidationMessage = Nothing
        Me.uiRepositoryNameTextBox.Value = Nothing
        '
        'uiWindowsAuthCheckbox
        '
        Me.uiWindowsAuthCheckbox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiWindowsAuthCheckbox.AutoSize = True
        Me.uiWindowsAuthCheckbox.Location = New System.Drawing.Point(0, 41)
        Me.uiWindowsAuthCheckbox.Name = "uiWindowsAuthCheckbox"
        Me.uiWindowsAuthCheckbox.Size = New System.Drawing.Size(191, 17)
        Me.uiWindowsAuthCheckbox.TabIndex = 3
        Me.uiWindowsAuthCheckbox.Text = "Open with Windows authentication"
        Me.uiWindowsAuthCheckbox.UseVisualStyleBackColor = True
        '
        'RepositoryControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uiWindowsAuthCheckbox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.uiRepositoryNameTextBox)
        Me.Name = "RepositoryControl"
        Me.Size = New System.Drawing.Size(224, 58)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uiRepositoryNameTextBox As Laserfiche.Custom.Activities.UI.TextboxEditControl
    Friend WithEvents uiWindowsAuthCheckbox As System.Windows.Forms.CheckBox

End Class
