Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms
Imports CreateLfeShortcut.CreateLfeShortcut.CreateLfeShortcut
Imports Laserfiche.Custom.Activities.Design
Imports Laserfiche.UI.EditPanel

''' <summary>
''' The designer's window for one step: a panel for each property of the proxy that names its edit control,
''' in SortIndex order under its display name, the validation errors, and a button that saves the step file.
''' </summary>
Public Class DesignerForm
    Inherits Form

    ''' <summary>
    ''' Named by the constructor's argument; the Save button writes to this path.
    ''' </summary>
    Private ReadOnly _stepFile As String
    Private ReadOnly _proxy As CreateLfeShortcutActivityProxy
    ''' <summary>
    ''' The same workflow object goes to Initialize and OnActivityAdded here, and to Uninitialize
    ''' when the form closes.
    ''' </summary>
    Private ReadOnly _workflow As New HostWorkflow
    ''' <summary>
    ''' Lists the messages of the latest ValidateStep call, docked above the Save button.
    ''' </summary>
    Private ReadOnly _errors As New ListBox With {.Dock = DockStyle.Bottom, .Height = 70}

    Public Sub New(stepFile As String)
        _stepFile = stepFile
        ' If the file does not exist, the step starts from a new proxy; if it does, it must begin
        ' with a Step element, which LoadStep reads past.
        _proxy = If(IO.File.Exists(stepFile), LoadStep(stepFile), New CreateLfeShortcutActivityProxy)
        _proxy.Initialize(_workflow)
        _proxy.OnActivityAdded(_workflow, _proxy)

        Dim panels As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True}
        ' Only properties carrying CustomEditControlAttribute get a panel, ordered by SortIndex,
        ' so SortIndex 1 shows above SortIndex 2. Each such property also needs SortIndexAttribute
        ' and DisplayNameAttribute, or GetCustomAttribute gives Nothing and reading SortIndex or
        ' DisplayName throws.
        For Each editedProperty In _proxy.GetType().GetProperties().
                Where(Function(p) p.IsDefined(GetType(CustomEditControlAttribute), True)).
                OrderBy(Function(p) p.GetCustomAttribute(Of SortIndexAttribute)().SortIndex)
            Dim propertyName As String = editedProperty.Name
            panels.Controls.Add(New Label With {.Text = editedProperty.GetCustomAttribute(Of DisplayNameAttribute)().DisplayName, .AutoSize = True, .Font = New Drawing.Font(Font, Drawing.FontStyle.Bold)})
            ' The edit control type needs a parameterless constructor and must derive from
            ' EditPanelControlBase for this cast.
            Dim panel = CType(Activator.CreateInstance(editedProperty.GetCustomAttribute(Of CustomEditControlAttribute)().EditControlType), EditPanelControlBase)
            panel.Context = _proxy
            panel.Value = _proxy.GetProperty(propertyName)
            panel.Load()
            ' The handler is attached only after Value and Load, so a ValueChanged raised while
            ' the panel takes its first value reaches neither SetProperty nor ShowErrors.
            AddHandler panel.ValueChanged,
                Sub(sender, e)
                    ' Each edit goes straight into the proxy and the error list is rebuilt, but
                    ' the file changes only when Save is clicked.
                    _proxy.SetProperty(propertyName, e.NewValue)
                    ShowErrors()
                End Sub
            panels.Controls.Add(panel)
        Next

        Dim saveButton As New Button With {.Text = "Save " & stepFile, .Dock = DockStyle.Bottom}
        AddHandler saveButton.Click, Sub() SaveStep(_proxy, _stepFile)

        ' The Fill panel is added first because WinForms docks from the last-added control back:
        ' the button takes the bottom edge, the error list sits above it, and the panels fill the
        ' rest.
        Controls.Add(panels)
        Controls.Add(_errors)
        Controls.Add(saveButton)
        Text = "Create LFE Shortcut - " & stepFile
        ClientSize = New Drawing.Size(300, 760)
        ' Shows the errors of the loaded or new step before any edit.
        ShowErrors()
    End Sub

    Private Sub ShowErrors()
        _errors.DataSource = ValidateStep(_proxy)
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        ' Undoes the Initialize call made in the constructor with the same workflow object.
        _proxy.Uninitialize(_workflow)
        MyBase.OnFormClosed(e)
    End Sub
End Class
