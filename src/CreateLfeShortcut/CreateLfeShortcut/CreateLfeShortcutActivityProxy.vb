' Holds the designer-side settings for a Laserfiche Workflow custom activity that exports an LFE
' shortcut. It keeps four option values edited through custom controls, a Success flag that is
' offered to later steps as a token, and a license setting. Every setter raises OnPropertyChanged
' only on a real change. The same six property names are repeated through GetPropertyNames,
' GetProperty, SetProperty, Publish, ReadProperties, WriteProperties and ValidateProperty, so a
' new property has to be added to each of them. The option values are handled as serialized
' strings: token renaming rewrites them in place, and validation deserializes them to check
' required fields.
Imports System.ComponentModel
Imports Laserfiche.Custom.Activities.Design
Imports Laserfiche.Custom.Activities
Imports Laserfiche.Workflow.ComponentModel
Imports LogicNP.CryptoLicensing

Namespace CreateLfeShortcut.CreateLfeShortcut
''' <summary>
''' Binds this proxy to CreateLfeShortcutActivity as its runtime type, and supplies the toolbox
''' category, display name, icon and search keywords. DefaultProperty selects DestinationOptions as
''' the property focused first.
''' </summary>
<ActivityTypeAttribute(GetType(CreateLfeShortcutActivity)),
ActivityImageAttribute("C:\Altador\Toolkit\CreateLfeShortcut\CreateLfeShortcut.ico", True),
CategoryAttribute("Altador Toolkit"),
DisplayName("Create LFE Shortcut"),
DescriptionAttribute("Custom workflow activity to export a Laserfiche LFE shortcut to a specified path. Version 9.0.6. Copyright 2016 Altador LLC"),
DefaultPropertyAttribute("DestinationOptions"),
ActivityKeywordsAttribute(New String() {"shortcut", "lfe"})>
Public Class CreateLfeShortcutActivityProxy
    Inherits Laserfiche.Custom.Activities.CustomProfileActivityProxy
    Implements IWorkflowNotifyTarget

    ''' <summary>
    ''' These strings are the keys behind every by-name dispatch below, and they are the element
    ''' names for XML persistence. Renaming one changes where its value is read and written, so each
    ''' constant must stay the same in all of those places.
    ''' </summary>
    Protected Const ShortcutOptionsPropertyName As String = "ShortcutOptions"
    Protected Const RepositoryOptionsPropertyName As String = "RepositoryOptions"
    Protected Const DestinationOptionsPropertyName As String = "DestinationOptions"
    Protected Const DocumentOptionsPropertyName As String = "DocumentOptions"
    Protected Const SuccessPropertyName As String = "Success"
    Protected Const LicenseDialogPropertyName As String = "LicenseDialog"


#Region "Custom Properties"
    ''' <summary>
    ''' Typed as Object, but token renaming and validation convert it with CStr. It is therefore
    ''' expected to hold a serialized string or Nothing.
    ''' </summary>
    Private _ShortcutOptions As Object = Nothing
    <DisplayNameAttribute("Create LFE Shortcut To"),
    SortIndexAttribute(12), CustomEditControlAttribute(GetType(ShortcutControl))>
    Public Property ShortcutOptions As Object
        Get
            Return _ShortcutOptions
        End Get
        Set(value As Object)
            ' Object.Equals tolerates Nothing on either side. Assigning the same value again, for
            ' example "abc" over "abc", raises no change notification and does not mark the
            ' activity as edited.
            If Not Object.Equals(_ShortcutOptions, value) Then
                Dim oldValue = _ShortcutOptions
                _ShortcutOptions = value
                OnPropertyChanged(ShortcutOptionsPropertyName, oldValue, value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Serialized repository settings. Validation reads only the Name field from them.
    ''' </summary>
    Private _RepositoryOptions As Object = Nothing
    <SortIndexAttribute(16),
    DisplayNameAttribute("Repository Options"), CustomEditControlAttribute(GetType(RepositoryControl))>
    Public Property RepositoryOptions As Object
        Get
            Return _RepositoryOptions
        End Get
        Set(value As Object)
            If Not Object.Equals(_RepositoryOptions, value) Then
                Dim oldValue = _RepositoryOptions
                _RepositoryOptions = value
                OnPropertyChanged(RepositoryOptionsPropertyName, oldValue, value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Serialized destination settings. Validation requires both FileName and Folder inside them.
    ''' </summary>
    Private _DestinationOptions As Object = Nothing
    <DisplayNameAttribute("Destination Options"),
    SortIndexAttribute(14), CustomEditControlAttribute(GetType(DestinationControl))>
    Public Property DestinationOptions As Object
        Get
            Return _DestinationOptions
        End Get
        Set(value As Object)
            If Not Object.Equals(_DestinationOptions, value) Then
                Dim oldValue = _DestinationOptions
                _DestinationOptions = value
                OnPropertyChanged(DestinationOptionsPropertyName, oldValue, value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Serialized document settings. Token renaming rewrites them, but the validator for this
    ''' property adds no checks.
    ''' </summary>
    Private _DocumentOptions As Object = Nothing
    <DisplayNameAttribute("Document Options"),
    SortIndexAttribute(18), CustomEditControlAttribute(GetType(DocumentControl))>
    Public Property DocumentOptions As Object
        Get
            Return _DocumentOptions
        End Get
        Set(value As Object)
            If Not Object.Equals(_DocumentOptions, value) Then
                Dim oldValue = _DocumentOptions
                _DocumentOptions = value
                OnPropertyChanged(DocumentOptionsPropertyName, oldValue, value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Defaults to False. Browsable(False) hides it from the property grid, while AdvertiseToken
    ''' still exposes it to later activities as the "Success" token.
    ''' </summary>
    Private _Success As Boolean = False
    <DisplayNameAttribute("Success"),
    SortIndexAttribute(20), BrowsableAttribute(False),
    AdvertiseToken("Success"), CheckboxAttribute("Check this box")>
    Public Property Success As Boolean
        Get
            Return _Success
        End Get
        Set(value As Boolean)
            ' Booleans are compared directly because no Nothing case exists. Notification fires
            ' only when the flag actually flips.
            If _Success <> value Then
                Dim oldValue = _Success
                _Success = value
                OnPropertyChanged(SuccessPropertyName, oldValue, value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Edited through LicenseControl. It is persisted and published like the other properties, but
    ''' token renaming and validation leave it alone.
    ''' </summary>
    Private _LicenseDialog As Object = Nothing
    <DisplayNameAttribute("License Dialog"),
    SortIndexAttribute(22), CustomEditControlAttribute(GetType(LicenseControl))>
    Public Property LicenseDialog As Object
        Get
            Return _LicenseDialog
        End Get
        Set(value As Object)
            If Not Object.Equals(_LicenseDialog, value) Then
                Dim oldValue = _LicenseDialog
                _LicenseDialog = value
                OnPropertyChanged(LicenseDialogPropertyName, oldValue, value)
            End If
        End Set
    End Property

#End Region


#Region "Activity Notification Events"

    ''' <summary>
    ''' These handlers exist because IWorkflowNotifyTarget requires them. They are empty here and
    ''' Overridable, so a derived proxy can react to activities being added, moved, removed, copied
    ''' or updated.
    ''' </summary>
    Public Overridable Sub OnActivityAdded(workflow As IWorkflow, activity As IActivityProxyEx) Implements IWorkflowNotifyTarget.OnActivityAdded
    End Sub
    Public Overridable Sub OnActivityMoved(workflow As IWorkflow, activity As IActivityProxyEx, previousParent As ICompositeActivityProxyEx, previousIndex As Integer) Implements IWorkflowNotifyTarget.OnActivityMoved
    End Sub
    Public Overridable Sub OnActivityRemoved(workflow As IWorkflow, activity As IActivityProxyEx, previousParent As ICompositeActivityProxyEx, previousIndex As Integer) Implements IWorkflowNotifyTarget.OnActivityRemoved
    End Sub
    Public Overridable Sub OnActivityCopied(workflow As IWorkflow, source As IActivityProxyEx, copy As IActivityProxyEx) Implements IWorkflowNotifyTarget.OnActivityCopied
    End Sub
    Public Overridable Sub OnActivityUpdated(workflow As IWorkflow, activity As IActivityProxyEx, reason As String) Implements IWorkflowNotifyTarget.OnActivityUpdated
    End Sub

#End Region


#Region "Token Substitution"

    ''' <summary>
    ''' Runs when a token is renamed anywhere in the workflow. Each of the four option strings is
    ''' passed to TryUpdateNameOfTokens. On a match, the rewritten string goes back through the
    ''' setter, which raises the change, and that property's grid entry is refreshed. For example,
    ''' renaming a token used only in DestinationOptions rewrites that one value and leaves the
    ''' other three untouched.
    ''' </summary>
    Protected Overrides Sub OnTokenRenamed(oldName As String, newName As String, source As Object, part As String, data As Object)
        MyBase.OnTokenRenamed(oldName, newName, source, part, data)
        Dim isTokenReference As Boolean = False
        Dim newDestinationOptions As String
        Dim newRepositoryOptions As String
        Dim newDocumentOptions As String
        Dim newShortcutOptions As String
        ' TryUpdateNameOfTokens reports through its return value whether the string referenced the
        ' old token name. The rewritten text comes back in the ByRef output argument.
        If TryUpdateNameOfTokens(CStr(ShortcutOptions), oldName, newName, part, data, newShortcutOptions) Then
            ShortcutOptions = newShortcutOptions
            NotifyPropertyRefresh(ShortcutOptionsPropertyName, False, True, True)
            isTokenReference = True
        End If
        If TryUpdateNameOfTokens(CStr(RepositoryOptions), oldName, newName, part, data, newRepositoryOptions) Then
            RepositoryOptions = newRepositoryOptions
            NotifyPropertyRefresh(RepositoryOptionsPropertyName, False, True, True)
            isTokenReference = True
        End If
        If TryUpdateNameOfTokens(CStr(DestinationOptions), oldName, newName, part, data, newDestinationOptions) Then
            DestinationOptions = newDestinationOptions
            NotifyPropertyRefresh(DestinationOptionsPropertyName, False, True, True)
            isTokenReference = True
        End If
        If TryUpdateNameOfTokens(CStr(DocumentOptions), oldName, newName, part, data, newDocumentOptions) Then
            DocumentOptions = newDocumentOptions
            NotifyPropertyRefresh(DocumentOptionsPropertyName, False, True, True)
            isTokenReference = True
        End If
        ' The activity summary is refreshed once, after all four checks, rather than once per
        ' property. It is skipped entirely when no option referenced the renamed token.
        If isTokenReference Then RefreshActivitySummary()
    End Sub
#End Region


#Region "Activity Proxy Initialization and Uninitialization"

    ''' <summary>
    ''' The base initialization runs first. The property-change handler is attached only when a
    ''' workflow is supplied, and Uninitialize detaches the same handler.
    ''' </summary>
    Public Overrides Sub Initialize(workflow As IWorkflow)
        MyBase.Initialize(workflow)
        If workflow IsNot Nothing Then
            AddHandler workflow.ActivityPropertyChanged, AddressOf Workflow_ActivityPropertyChanged
        End If

    End Sub

    ''' <summary>
    ''' Detaches exactly the handler added in Initialize, so the workflow holds no reference to this
    ''' proxy afterwards.
    ''' </summary>
    Public Overrides Sub Uninitialize(workflow As IWorkflow)
        MyBase.Uninitialize(workflow)

        If workflow IsNot Nothing Then
            RemoveHandler workflow.ActivityPropertyChanged, AddressOf Workflow_ActivityPropertyChanged
        End If
    End Sub

#End Region


#Region "Activity Proxy Properties Persistence/Serialization"

    ''' <summary>
    ''' Starts from the base class's names and appends the six names defined here. The resulting
    ''' collection is read-only, so callers cannot change it.
    ''' </summary>
    Public Overrides Function GetPropertyNames() As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        Dim propertyNameList As List(Of String) = New List(Of String)(MyBase.GetPropertyNames())
        propertyNameList.Add(ShortcutOptionsPropertyName)
        propertyNameList.Add(RepositoryOptionsPropertyName)
        propertyNameList.Add(DestinationOptionsPropertyName)
        propertyNameList.Add(DocumentOptionsPropertyName)
        propertyNameList.Add(SuccessPropertyName)
        propertyNameList.Add(LicenseDialogPropertyName)
        Return propertyNameList.AsReadOnly()
    End Function

    ''' <summary>
    ''' Each name is compared with =. The first match returns the current value, and any name not
    ''' defined here falls through to the base class.
    ''' </summary>
    Public Overrides Function GetProperty(propertyName As String) As Object
        If propertyName = ShortcutOptionsPropertyName Then
            Return Me.ShortcutOptions
        End If
        If propertyName = RepositoryOptionsPropertyName Then
            Return Me.RepositoryOptions
        End If
        If propertyName = DestinationOptionsPropertyName Then
            Return Me.DestinationOptions
        End If
        If propertyName = DocumentOptionsPropertyName Then
            Return Me.DocumentOptions
        End If
        If propertyName = SuccessPropertyName Then
            Return Success
        End If
        If propertyName = LicenseDialogPropertyName Then
            Return Me.LicenseDialog
        End If
        Return MyBase.GetProperty(propertyName)
    End Function

    ''' <summary>
    ''' Returns True when this class handled the name; otherwise the base result is returned.
    ''' Success is converted with CBool, so a string "False" gives False and the number 1 gives
    ''' True. A value CBool cannot convert throws InvalidCastException.
    ''' </summary>
    Public Overrides Function SetProperty(propertyName As String, value As Object) As Boolean
        If propertyName = ShortcutOptionsPropertyName Then
            ShortcutOptions = value
            Return True
        End If
        If propertyName = RepositoryOptionsPropertyName Then
            RepositoryOptions = value
            Return True
        End If
        If propertyName = DestinationOptionsPropertyName Then
            DestinationOptions = value
            Return True
        End If
        If propertyName = DocumentOptionsPropertyName Then
            DocumentOptions = value
            Return True
        End If
        If propertyName = SuccessPropertyName Then
            Success = CBool(value)
            Return True
        End If
        If propertyName = LicenseDialogPropertyName Then
            Me.LicenseDialog = value
            Return True
        End If
        Return MyBase.SetProperty(propertyName, value)
    End Function

    ''' <summary>
    ''' After the base publishes its own values, each designer value is assigned to the runtime
    ''' activity's property of the same name.
    ''' </summary>
    Public Overrides Sub Publish(publisher As IWorkflowProxyPublisher)
        MyBase.Publish(publisher)
        publisher.AssignToProperty(Me, ShortcutOptionsPropertyName, ShortcutOptions)
        publisher.AssignToProperty(Me, RepositoryOptionsPropertyName, RepositoryOptions)
        publisher.AssignToProperty(Me, DestinationOptionsPropertyName, DestinationOptions)
        publisher.AssignToProperty(Me, DocumentOptionsPropertyName, DocumentOptions)
        publisher.AssignToProperty(Me, SuccessPropertyName, Success)
        publisher.AssignToProperty(Me, LicenseDialogPropertyName, Me.LicenseDialog)
    End Sub


    ''' <summary>
    ''' After the base class reads its own values, the six values are read in the same order
    ''' WriteProperties writes them, so keep the two lists aligned. Assigning through the setters
    ''' raises change notifications for any value that differs from the current one.
    ''' </summary>
    Protected Overrides Sub ReadProperties(reader As System.Xml.XmlReader)
        MyBase.ReadProperties(reader)
        ShortcutOptions = PropertySerializer.Deserialize(Of Object)(reader, ShortcutOptionsPropertyName)
        RepositoryOptions = PropertySerializer.Deserialize(Of Object)(reader, RepositoryOptionsPropertyName)
        DestinationOptions = PropertySerializer.Deserialize(Of Object)(reader, DestinationOptionsPropertyName)
        DocumentOptions = PropertySerializer.Deserialize(Of Object)(reader, DocumentOptionsPropertyName)
        Success = PropertySerializer.Deserialize(Of Boolean)(reader, SuccessPropertyName)
        Me.LicenseDialog = PropertySerializer.Deserialize(Of Object)(reader, LicenseDialogPropertyName)
    End Sub

    ''' <summary>
    ''' Writes the same six names in the same order that ReadProperties reads them back.
    ''' </summary>
    Protected Overrides Sub WriteProperties(writer As System.Xml.XmlWriter)
        MyBase.WriteProperties(writer)
        PropertySerializer.Serialize(ShortcutOptions, writer, ShortcutOptionsPropertyName)
        PropertySerializer.Serialize(RepositoryOptions, writer, RepositoryOptionsPropertyName)
        PropertySerializer.Serialize(DestinationOptions, writer, DestinationOptionsPropertyName)
        PropertySerializer.Serialize(DocumentOptions, writer, DocumentOptionsPropertyName)
        PropertySerializer.Serialize(Success, writer, SuccessPropertyName)
        PropertySerializer.Serialize(Me.LicenseDialog, writer, LicenseDialogPropertyName)
    End Sub

#End Region


#Region "Property Validation"

    ''' <summary>
    ''' After base validation, the call is routed to one per-property validator. The validators for
    ''' DocumentOptions, Success and LicenseDialog are empty Overridable hooks, so only shortcut,
    ''' repository and destination settings can produce errors here.
    ''' </summary>
    Protected Overrides Sub ValidateProperty(propertyName As String, collection As IValidationErrorCollection)
        MyBase.ValidateProperty(propertyName, collection)

        If propertyName = ShortcutOptionsPropertyName Then
            ValidateProperty_ShortcutOptions(collection)
        End If
        If propertyName = RepositoryOptionsPropertyName Then
            ValidateProperty_RepositoryOptions(collection)
        End If
        If propertyName = DestinationOptionsPropertyName Then
            ValidateProperty_DestinationOptions(collection)
        End If
        If propertyName = DocumentOptionsPropertyName Then
            ValidateProperty_DocumentOptions(collection)
        End If
        If propertyName = SuccessPropertyName Then
            ValidateProperty_Success(collection)
        End If
        If propertyName = LicenseDialogPropertyName Then
            ValidateProperty_LicenseDialog(collection)
        End If
    End Sub

    ''' <summary>
    ''' The required field depends on RetrieveByMethod. "ID" requires ID and "PATH" requires Path,
    ''' and any other method adds no error. For example, method "PATH" with an empty Path adds "An
    ''' entry path must be specified."
    ''' </summary>
    Protected Overridable Sub ValidateProperty_ShortcutOptions(ByVal collection As IValidationErrorCollection)
        Dim oItem = ObjectSerializer.Deserialize(Of ShortcutClass)(CStr(ShortcutOptions))
        If oItem.RetrieveByMethod = "ID" And String.IsNullOrEmpty(oItem.ID) Then
            collection.AddError("An entry ID must be specified.")
        ElseIf oItem.RetrieveByMethod = "PATH" And String.IsNullOrEmpty(oItem.Path) Then
            collection.AddError("An entry path must be specified.")
        End If
    End Sub
    ''' <summary>
    ''' Adds an error when the deserialized repository Name is Nothing or empty.
    ''' </summary>
    Protected Overridable Sub ValidateProperty_RepositoryOptions(ByVal collection As IValidationErrorCollection)
        Dim oItem = ObjectSerializer.Deserialize(Of RepositoryClass)(CStr(RepositoryOptions))
        If String.IsNullOrEmpty(oItem.Name) Then
            collection.AddError("A repository name must be specified.")
        End If
    End Sub
    Protected Overridable Sub ValidateProperty_DestinationOptions(ByVal collection As IValidationErrorCollection)
        Dim oItem = ObjectSerializer.Deserialize(Of DestinationClass)(CStr(DestinationOptions))
        ' Or makes either missing value enough to fail. For example, FileName "x.lfe" with an
        ' empty Folder adds the single combined message.
        If String.IsNullOrEmpty(oItem.FileName) Or String.IsNullOrEmpty(oItem.Folder) Then
            collection.AddError("Both file name and folder must be specified.")
        End If
    End Sub
    Protected Overridable Sub ValidateProperty_DocumentOptions(ByVal collection As IValidationErrorCollection)
    End Sub

    Protected Overridable Sub ValidateProperty_Success(collection As IValidationErrorCollection)
    End Sub

    Protected Overridable Sub ValidateProperty_LicenseDialog(collection As IValidationErrorCollection)
    End Sub

#End Region


#Region "Workflow events"

    ''' <summary>
    ''' Subscribed in Initialize and removed in Uninitialize. The body is empty, so changes to other
    ''' activities' properties currently have no effect here.
    ''' </summary>
    Private Sub Workflow_ActivityPropertyChanged(sender As Object, e As Laserfiche.Workflow.ComponentModel.PropertyChangedEventArgs)
    End Sub

#End Region
End Class
End Namespace
