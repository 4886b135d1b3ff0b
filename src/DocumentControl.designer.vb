<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentControl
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
        Me.uiPageNumberTextBox = New Laserfiche.Custom.Activities.UI.TextboxEditControl()
        Me.uiVersionTextBox = New Laserfiche.Custom.Activities.UI.TextboxEditControl()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.uiViewModeComboBox = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Open to page:"
        '
        'uiPageNumberTextBox
        '
        Me.uiPageNumberTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiPageNumberTextBox.BackColor = System.Drawing.Color.Transparent
        Me.uiPageNumberTextBox.Context = Nothing
        Me.uiPageNumberTextBox.IsValid = True
        Me.uiPageNumberTextBox.Location = New System.Drawing.Point(0, 13)
        Me.uiPageNumberTextBox.Margin = New System.Windows.Forms.Padding(0)
        Me.uiPageNumberTextBox.MaxLength = 32767
        Me.uiPageNumberTextBox.Name = "uiPageNumberTextBox"
        Me.uiPageNumberTextBox.Provider = Nothing
        Me.uiPageNumberTextBox.ReadOnly = False
        Me.uiPageNumberTextBox.RightToLeftLayout = False
        Me.uiPageNumberTextBox.ShowTokenButton = False
        Me.uiPageNumberTextBox.Size = New System.Drawing.Size(238, 20)
        Me.uiPageNumberTextBox.SupportsGoToDefinition = False
        Me.uiPageNumberTextBox.TabIndex = 6
        Me.uiPageNumberTextBox.Theme = Nothing
        Me.uiPageNumberTextBox.TypeConverter = Nothing
        Me.uiPageNumberTextBox.UITypeEditor = Nothing
        Me.uiPageNumberTextBox.ValidationMessage = Nothing
        Me.uiPageNumberTextBox.Value = Nothing
        '
        'uiVersionTextBox
        '
        Me.uiVersionTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiVersionTextBox.BackColor = System.Drawing.Color.Transparent
        Me.uiVersionTextBox.Context = Nothing
        Me.uiVersionTextBox.IsValid = True
        Me.uiVersionTextBox.Location = New System.Drawing.Point(0, 53)
        Me.uiVersionTextBox.Margin = New System.Windows.Forms.Padding(0)
        Me.uiVersionTextBox.MaxLength = 32767
        Me.uiVersionTextBox.Name = "uiVersionTextBox"
        Me.uiVersionTextBox.Provider = Nothing
        Me.uiVersionTextBox.ReadOnly = False
        Me.uiVersionTextBox.RightToLeftLayout = False
        Me.uiVersionTextBox.ShowTokenButton = False
        Me.uiVersionTextBox.Size = New System.Drawing.Size(238, 20)
        Me.uiVersionTextBox.SupportsGoToDefinition = False
        Me.uiVersionTextBox.TabIndex = 8
        Me.uiVersionTextBox.Theme = Nothing
        Me.uiVersionTextBox.TypeConverter = Nothing
        Me.uiVersionTextBox.UITypeEditor = Nothing
        Me.uiVersionTextBox.ValidationMessage = Nothing
        Me.uiVersionTextBox.Value = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(0, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Open version:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(0, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "View mode:"
        '
        'uiViewModeComboBox
        '
        Me.uiViewModeComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiViewModeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiViewModeComboBox.FormattingEnabled = True
        Me.uiViewModeComboBox.Items.AddRange(New Object() {"Metadata Dialog", "Document Viewer"})
        Me.uiViewModeComboBox.Location = New System.Drawing.Point(0, 96)
        Me.uiViewModeComboBox.Name = "uiViewModeComboBox"
        Me.uiViewModeComboBox.Size = New System.Drawing.Size(215, 21)
        Me.uiViewModeComboBox.TabIndex = 10
        '
        'DocumentControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uiViewModeComboBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.uiVersionTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.uiPageNumberTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Name = "DocumentControl"
        Me.Size = New System.Drawing.Size(224, 120)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uiPageNumberTextBox As Laserfiche.Custom.Activities.UI.TextboxEditControl
    Friend WithEvents uiVersionTextBox As Laserfiche.Custom.Activities.UI.TextboxEditControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents uiViewModeComboBox As System.Windows.Forms.ComboBox

End Class
