' Stand-in for the workflow SDK's base classes of a custom activity (Laserfiche.Custom.Activities): the activity
' that the workflow server runs, and the proxy that the workflow designer edits. The public methods at the end
' of the proxy are the entry points through which the designer saves, loads, validates it and renames tokens.

Imports System.Collections.ObjectModel
Imports System.Text.RegularExpressions
Imports System.Workflow.ComponentModel
Imports System.Xml
Imports Laserfiche.Workflow.ComponentModel

Namespace Laserfiche.Custom.Activities

    Public Class CustomProfileActivity
        Inherits Activity

        ''' <summary>
        ''' What the activity tracked while it ran, one line a message, for the host to print.
        ''' </summary>
        Public ReadOnly Property TrackedMessages As New List(Of String)

        Protected Sub TrackInformation(message As String)
            TrackedMessages.Add("Information: " & message)
        End Sub

        Protected Sub TrackWarning(message As String)
            TrackedMessages.Add("Warning: " & message)
        End Sub

        Protected Sub TrackError(exception As Exception)
            TrackedMessages.Add("Error: " & exception.Message)
        End Sub

        ''' <summary>
        ''' Replaces each %(Name) with the value of that token, from the token values that the host gave the
        ''' execution context. A token that has no value becomes empty.
        ''' </summary>
        Protected Function ResolveTokensInText(executionContext As ActivityExecutionContext, text As String) As String
            Dim tokens = TryCast(executionContext.GetService(GetType(IDictionary(Of String, String))), IDictionary(Of String, String))
            Return Regex.Replace(text, "%\(([^)]*)\)",
                Function(token)
                    Dim value As String = Nothing
                    If tokens IsNot Nothing AndAlso tokens.TryGetValue(token.Groups(1).Value, value) Then
                        Return value
                    End If
                    Return String.Empty
                End Function)
        End Function
    End Class

    Public Class CustomProfileActivityProxy
        Implements IActivityProxyEx

        Public Overridable Sub Initialize(workflow As IWorkflow)
        End Sub

        Public Overridable Sub Uninitialize(workflow As IWorkflow)
        End Sub

        ''' <summary>
        ''' The base proxy has no properties of its own.
        ''' </summary>
        Public Overridable Function GetPropertyNames() As ReadOnlyCollection(Of String)
            Return New List(Of String)().AsReadOnly()
        End Function

        Public Overridable Function GetProperty(propertyName As String) As Object
            Return Nothing
        End Function

        Public Overridable Function SetProperty(propertyName As String, value As Object) As Boolean
            Return False
        End Function

        Public Overridable Sub Publish(publisher As IWorkflowProxyPublisher)
        End Sub

        Protected Overridable Sub ReadProperties(reader As XmlReader)
        End Sub

        Protected Overridable Sub WriteProperties(writer As XmlWriter)
        End Sub

        Protected Overridable Sub ValidateProperty(propertyName As String, collection As IValidationErrorCollection)
        End Sub

        Protected Overridable Sub OnTokenRenamed(oldName As String, newName As String, source As Object, part As String, data As Object)
        End Sub

        ''' <summary>
        ''' The designer's views of a property and of the summary are not part of this stand-in: these
        ''' notifications have nobody to tell.
        ''' </summary>
        Protected Overridable Sub OnPropertyChanged(propertyName As String, oldValue As Object, newValue As Object)
        End Sub

        Protected Sub NotifyPropertyRefresh(propertyName As String, refreshValue As Boolean, refreshValidation As Boolean, refreshSummary As Boolean)
        End Sub

        Protected Sub RefreshActivitySummary()
        End Sub

        ''' <summary>
        ''' Writes each %(oldName) in text as %(newName) into result, and says whether there was one.
        ''' </summary>
        Protected Shared Function TryUpdateNameOfTokens(text As String, oldName As String, newName As String, part As String, data As Object, ByRef result As String) As Boolean
            Dim oldToken As String = "%(" & oldName & ")"
            If String.IsNullOrEmpty(text) OrElse Not text.Contains(oldToken) Then
                Return False
            End If
            result = text.Replace(oldToken, "%(" & newName & ")")
            Return True
        End Function

        Public Sub WriteXml(writer As XmlWriter)
            WriteProperties(writer)
        End Sub

        Public Sub ReadXml(reader As XmlReader)
            ReadProperties(reader)
        End Sub

        ''' <summary>
        ''' Validates every property that GetPropertyNames names.
        ''' </summary>
        Public Sub Validate(collection As IValidationErrorCollection)
            For Each propertyName As String In GetPropertyNames()
                ValidateProperty(propertyName, collection)
            Next
        End Sub

        ''' <summary>
        ''' A token of the workflow was renamed.
        ''' </summary>
        Public Sub RenameToken(oldName As String, newName As String)
            OnTokenRenamed(oldName, newName, Nothing, Nothing, Nothing)
        End Sub
    End Class

End Namespace
