' Stand-in for the workflow designer's interfaces (Laserfiche.Workflow.ComponentModel) that an activity proxy
' implements or is handed by the designer. The designer, here the example host, implements them.

Namespace Laserfiche.Workflow.ComponentModel

    Public Interface IActivityProxyEx
    End Interface

    Public Interface ICompositeActivityProxyEx
        Inherits IActivityProxyEx
    End Interface

    Public Class PropertyChangedEventArgs
        Inherits EventArgs
    End Class

    Public Interface IWorkflow
        Event ActivityPropertyChanged As EventHandler(Of PropertyChangedEventArgs)
    End Interface

    Public Interface IWorkflowNotifyTarget
        Sub OnActivityAdded(workflow As IWorkflow, activity As IActivityProxyEx)
        Sub OnActivityMoved(workflow As IWorkflow, activity As IActivityProxyEx, previousParent As ICompositeActivityProxyEx, previousIndex As Integer)
        Sub OnActivityRemoved(workflow As IWorkflow, activity As IActivityProxyEx, previousParent As ICompositeActivityProxyEx, previousIndex As Integer)
        Sub OnActivityCopied(workflow As IWorkflow, source As IActivityProxyEx, copy As IActivityProxyEx)
        Sub OnActivityUpdated(workflow As IWorkflow, activity As IActivityProxyEx, reason As String)
    End Interface

    ''' <summary>
    ''' Takes the proxy's values into the activity that the workflow server runs.
    ''' </summary>
    Public Interface IWorkflowProxyPublisher
        Sub AssignToProperty(proxy As IActivityProxyEx, propertyName As String, value As Object)
    End Interface

    Public Interface IValidationErrorCollection
        Sub AddError(message As String)
    End Interface

End Namespace
