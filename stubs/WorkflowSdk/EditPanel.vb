' Stand-in for the workflow designer's edit panels (Laserfiche.UI.EditPanel, Laserfiche.Custom.Activities.UI),
' their event arguments (Laserfiche.ComponentModel) and message box (Laserfiche.UI), as plain WinForms controls.

Imports System.Windows.Forms

Namespace Laserfiche.ComponentModel

    Public Class PropertyValueChangedEventArgs
        Inherits EventArgs

        Public Sub New(newValue As Object)
            Me.NewValue = newValue
        End Sub

        Public ReadOnly Property NewValue As Object
    End Class

End Namespace

Namespace Laserfiche.UI

    Public Enum LfMessageBoxConfiguration
        OK_Error
    End Enum

    Public NotInheritable Class LfMessageBox

        Private Sub New()
        End Sub

        ''' <summary>
        ''' OK_Error shows an error with an OK button.
        ''' </summary>
        Public Shared Function Show(text As String, caption As String, configuration As LfMessageBoxConfiguration) As DialogResult
            Return MessageBox.Show(text, caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Function
    End Class

End Namespace

Namespace Laserfiche.UI.EditPanel

    ''' <summary>
    ''' A panel that edits the value of one property. The designer sets Context and Value, and takes the value
    ''' back when ValueChanged is raised.
    ''' </summary>
    Public Class EditPanelControlBase
        Inherits UserControl

        Private _value As Object
        Private _context As Object

        Public Event ValueChanged As EventHandler(Of Laserfiche.ComponentModel.PropertyValueChangedEventArgs)

        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(newValue As Object)
                If Not Object.Equals(_value, newValue) Then
                    Dim e As New Laserfiche.ComponentModel.PropertyValueChangedEventArgs(newValue)
                    _value = newValue
                    OnValueChanged(e)
                    RaiseEvent ValueChanged(Me, e)
                End If
            End Set
        End Property

        Public Property Context As Object
            Get
                Return _context
            End Get
            Set(newContext As Object)
                If Not Object.Equals(_context, newContext) Then
                    _context = newContext
                    OnContextChanged()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Called by the designer once the panel has its context and value.
        ''' </summary>
        Public Overridable Shadows Sub Load()
        End Sub

        Public Overridable Sub Save()
        End Sub

        Public Overridable Sub EditProperty()
        End Sub

        Protected Overridable Sub OnValueChanged(e As Laserfiche.ComponentModel.PropertyValueChangedEventArgs)
        End Sub

        Protected Overridable Sub OnContextChanged()
        End Sub
    End Class

End Namespace

Namespace Laserfiche.Custom.Activities.UI

    ''' <summary>
    ''' A text box as an edit panel: its Value is its text.
    ''' </summary>
    Public Class TextboxEditControl
        Inherits Laserfiche.UI.EditPanel.EditPanelControlBase

        Private WithEvents _textBox As New TextBox With {.Dock = DockStyle.Fill}

        Public Sub New()
            Controls.Add(_textBox)
        End Sub

        Public Overrides Property Text As String
            Get
                Return _textBox.Text
            End Get
            Set(newText As String)
                _textBox.Text = newText
            End Set
        End Property

        Public Property MaxLength As Integer
            Get
                Return _textBox.MaxLength
            End Get
            Set(newMaxLength As Integer)
                _textBox.MaxLength = newMaxLength
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return _textBox.ReadOnly
            End Get
            Set(newReadOnly As Boolean)
                _textBox.ReadOnly = newReadOnly
            End Set
        End Property

        Public Property IsValid As Boolean = True
        Public Property ValidationMessage As String
        Public Property ShowTokenButton As Boolean
        Public Property SupportsGoToDefinition As Boolean
        Public Property RightToLeftLayout As Boolean
        Public Property Provider As Object
        Public Property Theme As Object
        Public Property TypeConverter As Object
        Public Property UITypeEditor As Object

        Protected Overrides Sub OnValueChanged(e As Laserfiche.ComponentModel.PropertyValueChangedEventArgs)
            MyBase.OnValueChanged(e)
            _textBox.Text = CStr(Value)
        End Sub

        Private Sub TextBox_TextChanged(sender As Object, e As EventArgs) Handles _textBox.TextChanged
            Value = _textBox.Text
        End Sub
    End Class

End Namespace
