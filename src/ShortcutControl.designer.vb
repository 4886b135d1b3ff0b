<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShortcutControl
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
        Me.uiEntryByIDRadioButton = New System.Windows.Forms.RadioButton()
        Me.uiEntryByPathRadioButton = New System.Windows.Forms.RadioButton()
        Me.uiRootNodeCheckbox = New System.Windows.Forms.CheckBox()
        Me.uiEntryIDTextBox = New Laserfiche.Custom.Activities.UI.TextboxEditControl()
        Me.uiEntryPathTextBox = New Laserfiche.Custom.Activities.UI.TextboxEditControl()
        Me.uiBrowseFolderButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'uiEntryByIDRadioButton
        '
        Me.uiEntryByIDRadioButton.AutoSize = True
        Me.uiEntryByIDRadioButton.Location = New System.Drawing.Point(0, 0)
        Me.uiEntryByIDRadioButton.Name = "uiEntryByIDRadioButton"
        Me.uiEntryByIDRadioButton.Size = New System.Drawing.Size(88, 17)
        Me.uiEntryByIDRadioButton.TabIndex = 0
        Me.uiEntryByIDRadioButton.TabStop = True
        Me.uiEntryByIDRadioButton.Text = "Entry with ID:"
        Me.uiEntryByIDRadioButton.UseVisualStyleBackColor = True
        '
        'uiEntryByPathRadioButton
        '
        Me.uiEntryByPathRadioButton.AutoSize = True
        Me.uiEntryByPathRadioButton.Location = New System.Drawing.Point(0, 46)
        Me.uiEntryByPathRadioButton.Name = "uiEntryByPathRadioButton"
        Me.uiEntryByPathRadioButton.Size = New System.Drawing.Size(64, 17)
        Me.uiEntryByPathRadioButton.TabIndex = 1
        Me.uiEntryByPathRadioButton.TabStop = True
        Me.uiEntryByPathRadioButton.Text = "Entry at:"
        Me.uiEntryByPathRadioButton.UseVisualStyleBackColor = True
        '
        'uiRootNodeCheckbox
        '
        Me.uiRootNodeCheckbox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiRootNodeCheckbox.AutoSize = True
        Me.uiRootNodeCheckbox.Location = New System.Drawing.Point(0, 92)
        Me.uiRootNodeCheckbox.Name = "uiRootNodeCheckbox"
        Me.uiRootNodeCheckbox.Size = New System.Drawing.Size(15, 14)
        Me.uiRootNodeCheckbox.TabIndex = 7
        Me.uiRootNodeCheckbox.UseVisualStyleBackColor = True
        '
        'uiEntryIDTextBox
        '
        Me.uiEntryIDTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiEntryIDTextBox.BackColor = System.Drawing.Color.Transparent
        Me.uiEntryIDTextBox.Context = Nothing
        Me.uiEntryIDTextBox.IsValid = True
        Me.uiEntryIDTextBox.Location = New System.Drawing.Point(18, 20)
        Me.uiEntryIDTextBox.Margin = New System.Windows.Forms.Padding(0)
        Me.uiEntryIDTextBox.MaxLength = 32767
        Me.uiEntryIDTextBox.Name = "uiEntryIDTextBox"
        Me.uiEntryIDTextBox.Provider = Nothing
        Me.uiEntryIDTextBox.ReadOnly = False
        Me.uiEntryIDTextBox.RightToLeftLayout = False
        Me.uiEntryIDTextBox.Size = New System.Drawing.Size(220, 20)
        Me.uiEntryIDTextBox.SupportsGoToDefinition = False
        Me.uiEntryIDTextBox.TabIndex = 1
        Me.uiEntryIDTextBox.Theme = Nothing
        Me.uiEntryIDTextBox.TypeConverter = Nothing
        Me.uiEntryIDTextBox.UITypeEditor = Nothing
        Me.uiEntryIDTextBox.ValidationMessage = Nothing
        Me.uiEntryIDTextBox.Value = Nothing
        '
        'uiEntryPathTextBox
        '
        Me.uiEntryPathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiEntryPathTextBox.BackColor = System.Drawing.Color.Transparent
        Me.uiEntryPathTextBox.Context = Nothing
        Me.uiEntryPathTextBox.IsValid = True
        Me.uiEntryPathTextBox.Location = New System.Drawing.Point(18, 66)
        Me.uiEntryPathTextBox.Margin = New System.Windows.Forms.Padding(0)
        Me.uiEntryPathTextBox.MaxLength = 32767
        Me.uiEntryPathTextBox.Name = "uiEntryPathTextBox"
        Me.uiEntryPathTextBox.Provider = Nothing
        Me.uiEntryPathTextBox.ReadOnly = False
        Me.uiEntryPathTextBox.RightToLeftLayout = False
        Me.uiEntryPathTextBox.Size = New System.Drawing.Size(220, 20)
        Me.uiEntryPathTextBox.SupportsGoToDefinition = False
        Me.uiEntryPathTextBox.TabIndex = 3
        Me.uiEntryPathTextBox.Theme = Nothing
        Me.uiEntryPathTextBox.TypeConverter = Nothing
        Me.uiEntryPathTextBox.UITypeEditor = Nothing
        Me.uiEntryPathTextBox.ValidationMessage = Nothing
        Me.uiEntryPathTextBox.Value = Nothing
        '
        'uiBrowseFolderButton
        '
        Me.uiBrowseFolderButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiBrowseFolderButton.Location = New System.Drawing.Point(191, 43)
        Me.uiBrowseFolderButton.Name = "uiBrowseFolderButton"
        Me.uiBrowseFolderButton.Size = New System.Drawing.Size(25, 20)
        Me.uiBrowseFolderButton.TabIndex = 5
        Me.uiBrowseFolderButton.Text = "..."
        Me.uiBrowseFolderButton.UseVisualStyleBackColor = True
        Me.uiBrowseFolderButton.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(21, 91)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(195, 27)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "If entry is a folder, open it as the root node"
        '
        'ShortcutControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.uiBrowseFolderButton)
        Me.Controls.Add(Me.uiEntryPathTextBox)
        Me.Controls.Add(Me.uiEntryIDTextBox)
        Me.Controls.Add(Me.uiRootNodeCheckbox)
        Me.Controls.Add(Me.uiEntryByPathRadioButton)
        Me.Controls.Add(Me.uiEntryByIDRadioButton)
        Me.Name = "ShortcutControl"
        Me.Size = New System.Drawing.Size(224, 119)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiEntryByIDRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents uiEntryByPathRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents uiRootNodeCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents uiEntryIDTextBox As Laserfiche.Custom.Activities.UI.TextboxEditControl
    Friend WithEvents uiEntryPathTextBox As Laserfiche.Custom.Activities.UI.TextboxEditControl
    Friend WithEvents uiBrowseFolderButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
