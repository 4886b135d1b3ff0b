' Stand-in for the three types of System.Workflow.ComponentModel (the workflow engine's) that the activity uses.
' Mono's assembly of that name holds no types. The engine runs an activity through ExecuteActivity, and the
' services it offers the activity (the token values, the repository) are the ones the context was made with.

Namespace System.Workflow.ComponentModel

    Public Enum ActivityExecutionStatus
        Closed
    End Enum

    Public Class Activity
        Protected Overridable Function Execute(executionContext As ActivityExecutionContext) As ActivityExecutionStatus
            Return ActivityExecutionStatus.Closed
        End Function

        Friend Function Run(executionContext As ActivityExecutionContext) As ActivityExecutionStatus
            Return Execute(executionContext)
        End Function
    End Class

    Public NotInheritable Class ActivityExecutionContext
        Implements IServiceProvider

        Private ReadOnly _services As Object()

        Public Sub New(ParamArray services As Object())
            _services = services
        End Sub

        ''' <summary>
        ''' Returns the first service that is of the given type, or Nothing.
        ''' </summary>
        Public Function GetService(serviceType As Type) As Object Implements IServiceProvider.GetService
            Return _services.FirstOrDefault(Function(service) serviceType.IsInstanceOfType(service))
        End Function

        Public Function ExecuteActivity(activity As Activity) As ActivityExecutionStatus
            Return activity.Run(Me)
        End Function
    End Class

End Namespace
