Imports System.Windows.Forms
Imports CreateLfeShortcut
Imports CreateLfeShortcut.CreateLfeShortcut.CreateLfeShortcut
Imports Laserfiche.Custom.Activities.UI
Imports Laserfiche.UI.EditPanel
Imports Xunit

''' <summary>
''' Each panel as the designer joins it: a context, then the user's edits; the saved Value fills a new panel.
''' </summary>
Public Class PanelTests

    ''' <summary>
    ''' Looks up the control by its Name key among the parent's direct children only, so each named
    ''' control must sit directly on the panel; a missing name gives Nothing, which fails at the
    ''' first use in a test.
    ''' </summary>
    Friend Shared Function Find(Of T As Control)(parent As Control, name As String) As T
        Return CType(parent.Controls(name), T)
    End Function

    ''' <summary>
    ''' The New constraint lets each test build any panel type the same way; with no value passed
    ''' the panel starts from Nothing, its empty state.
    ''' </summary>
    Private Shared Function NewPanel(Of T As {EditPanelControlBase, New})(Optional value As Object = Nothing) As T
        ' Context and Value are both set before Load, so Load sees the stored value; the second
        ' panel in each test is filled this way from the first panel's Value.
        Dim panel As New T With {.Context = New CreateLfeShortcutActivityProxy, .Value = value}
        ' Load runs inside NewPanel, so a malformed value raises its error dialog before NewPanel
        ' returns.
        panel.Load()
        Return panel
    End Function

    ''' <summary>
    ''' A stored value that is not XML: the panel shows the error (the test closes it), then saves the next edit.
    ''' </summary>
    Private Shared Function ValueAfterMalformedValue(Of T As {EditPanelControlBase, New})(textBoxName As String) As String
        ' Declared outside the Using block so the panel stays usable after the timer is disposed.
        Dim panel As T
        ' A Windows Forms timer ticks only while a message loop runs, so it can fire during the
        ' loop of a modal dialog opened inside Load; every 200 ms it closes any open form titled
        ' Error.
        Using closer As New Timer With {.Interval = 200}
            ' ToList copies the matching forms first, so closing one does not change the OpenForms
            ' collection while it is being walked.
            AddHandler closer.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(form) form.Text = "Error").ToList().ForEach(Sub(form) form.Close())
            closer.Start()
            ' Blocks until the error dialog is closed by the timer; if no dialog appears, the
            ' ticks close nothing.
            panel = NewPanel(Of T)("not XML")
        End Using
        ' Typing after the failed load shows that the panel still saves an edit even though its
        ' stored value could not be read.
        Find(Of TextboxEditControl)(panel, textBoxName).Text = "Typed"
        ' The returned string is the serialized XML, which each caller deserializes to check the
        ' typed field.
        Return CStr(panel.Value)
    End Function

    <Fact>
    Public Sub ShortcutPanel()
        Dim panel = NewPanel(Of ShortcutControl)()
        ' Choosing the path radio button is what sets RetrieveByMethod to PATH in the saved value.
        Find(Of RadioButton)(panel, "uiEntryByPathRadioButton").Checked = True
        Find(Of TextboxEditControl)(panel, "uiEntryPathTextBox").Text = "\Invoices\%(Doc)"
        Find(Of CheckBox)(panel, "uiRootNodeCheckbox").Checked = True

        Dim saved = ObjectSerializer.Deserialize(Of ShortcutClass)(CStr(panel.Value))
        ' The untouched ID box is saved as an empty string, not left out; Assert.Equal compares
        ' the two arrays element by element.
        Assert.Equal({"PATH", "\Invoices\%(Doc)", ""}, {saved.RetrieveByMethod, saved.Path, saved.ID})
        Assert.True(saved.OpenAsRoot)

        ' Round trip: the first panel's saved XML fills a fresh panel, and the checks below
        ' confirm each control came back.
        Dim filled = NewPanel(Of ShortcutControl)(panel.Value)
        Assert.True(Find(Of RadioButton)(filled, "uiEntryByPathRadioButton").Checked)
        Assert.False(Find(Of RadioButton)(filled, "uiEntryByIDRadioButton").Checked)
        Assert.Equal("\Invoices\%(Doc)", Find(Of TextboxEditControl)(filled, "uiEntryPathTextBox").Text)
        Assert.True(Find(Of CheckBox)(filled, "uiRootNodeCheckbox").Checked)

        ' The ID box is typed into here, so ID rather than Path carries the typed text.
        Assert.Equal("Typed", ObjectSerializer.Deserialize(Of ShortcutClass)(ValueAfterMalformedValue(Of ShortcutControl)("uiEntryIDTextBox")).ID)
    End Sub

    <Fact>
    Public Sub DestinationPanel()
        Dim panel = NewPanel(Of DestinationControl)()
        ' A new destination panel starts with Create selected.
        Assert.True(Find(Of RadioButton)(panel, "uiCreateRadioButton").Checked)
        Find(Of TextboxEditControl)(panel, "uiFilenameTextBox").Text = "%(Doc)"
        Find(Of TextboxEditControl)(panel, "uiFolderTextBox").Text = "C:\Out"
        ' Choosing Warn saves the text WARN in CreateFolder, as checked below.
        Find(Of RadioButton)(panel, "uiWarnRadioButton").Checked = True

        Dim saved = ObjectSerializer.Deserialize(Of DestinationClass)(CStr(panel.Value))
        Assert.Equal({"%(Doc)", "C:\Out", "WARN"}, {saved.FileName, saved.Folder, saved.CreateFolder})

        Dim filled = NewPanel(Of DestinationControl)(panel.Value)
        Assert.Equal("%(Doc)", Find(Of TextboxEditControl)(filled, "uiFilenameTextBox").Text)
        Assert.Equal("C:\Out", Find(Of TextboxEditControl)(filled, "uiFolderTextBox").Text)
        ' Only the Warn button is checked after the round trip, so the three buttons act as one
        ' exclusive choice.
        Assert.Equal({False, True, False}, {Find(Of RadioButton)(filled, "uiCreateRadioButton").Checked, Find(Of RadioButton)(filled, "uiWarnRadioButton").Checked, Find(Of RadioButton)(filled, "uiErrorRadioButton").Checked})

        Assert.Equal("Typed", ObjectSerializer.Deserialize(Of DestinationClass)(ValueAfterMalformedValue(Of DestinationControl)("uiFilenameTextBox")).FileName)
    End Sub

    <Fact>
    Public Sub DocumentPanel()
        Dim panel = NewPanel(Of DocumentControl)()
        Find(Of TextboxEditControl)(panel, "uiPageNumberTextBox").Text = "3"
        Find(Of TextboxEditControl)(panel, "uiVersionTextBox").Text = "2"
        ' SelectedItem takes the display text of an item; the text is saved as is, not as an
        ' index.
        Find(Of ComboBox)(panel, "uiViewModeComboBox").SelectedItem = "Metadata Dialog"

        Dim saved = ObjectSerializer.Deserialize(Of DocumentClass)(CStr(panel.Value))
        ' Page and version stay strings in the saved value, so "3" and "2" come back unchanged.
        Assert.Equal({"3", "2", "Metadata Dialog"}, {saved.OpenToPage, saved.OpenVersion, saved.ViewMode})

        Dim filled = NewPanel(Of DocumentControl)(panel.Value)
        Assert.Equal("3", Find(Of TextboxEditControl)(filled, "uiPageNumberTextBox").Text)
        Assert.Equal("2", Find(Of TextboxEditControl)(filled, "uiVersionTextBox").Text)
        Assert.Equal("Metadata Dialog", Find(Of ComboBox)(filled, "uiViewModeComboBox").SelectedItem)

        ' Text typed into the page box is kept even though it is not a number.
        Assert.Equal("Typed", ObjectSerializer.Deserialize(Of DocumentClass)(ValueAfterMalformedValue(Of DocumentControl)("uiPageNumberTextBox")).OpenToPage)
    End Sub

    <Fact>
    Public Sub RepositoryPanel()
        Dim panel = NewPanel(Of RepositoryControl)()
        Find(Of TextboxEditControl)(panel, "uiRepositoryNameTextBox").Text = "Repo"
        ' The checkbox state is saved as the boolean UseWindowsAuth.
        Find(Of CheckBox)(panel, "uiWindowsAuthCheckbox").Checked = True

        Dim saved = ObjectSerializer.Deserialize(Of RepositoryClass)(CStr(panel.Value))
        Assert.Equal("Repo", saved.Name)
        Assert.True(saved.UseWindowsAuth)

        ' A panel filled from the saved XML shows the name and the checked box again.
        Dim filled = NewPanel(Of RepositoryControl)(panel.Value)
        Assert.Equal("Repo", Find(Of TextboxEditControl)(filled, "uiRepositoryNameTextBox").Text)
        Assert.True(Find(Of CheckBox)(filled, "uiWindowsAuthCheckbox").Checked)

        ' The name box is the one typed into, so Name holds the typed text.
        Assert.Equal("Typed", ObjectSerializer.Deserialize(Of RepositoryClass)(ValueAfterMalformedValue(Of RepositoryControl)("uiRepositoryNameTextBox")).Name)
    End Sub

End Class
