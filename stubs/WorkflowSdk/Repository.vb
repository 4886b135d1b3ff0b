' Stand-in for the repository interface LFSO90Lib.ILFDatabase and for the connection that the workflow server
' opens to it (ConnectionWrapper, OpenConnection90). LFDatabase is a small repository that holds the entries
' the host gives it, by path.

Imports System.Runtime.CompilerServices
Imports System.Workflow.ComponentModel

Namespace LFSO90Lib

    Public Interface ILFEntry
        ReadOnly Property ID As Integer
    End Interface

    Public Interface ILFDatabase
        Function GetEntryByPath(path As String) As ILFEntry
    End Interface

    Public Class LFDatabase
        Implements ILFDatabase

        Private ReadOnly _entryIds As Dictionary(Of String, Integer)

        ''' <summary>
        ''' Entry IDs by path, such as "\Invoices\Invoice 42". Paths are matched without regard to case.
        ''' </summary>
        Public Sub New(entryIds As IDictionary(Of String, Integer))
            _entryIds = New Dictionary(Of String, Integer)(entryIds, StringComparer.OrdinalIgnoreCase)
        End Sub

        Public Function GetEntryByPath(path As String) As ILFEntry Implements ILFDatabase.GetEntryByPath
            Dim id As Integer
            If Not _entryIds.TryGetValue(path, id) Then
                Throw New Exception("Entry not found: " & path)
            End If
            Return New Entry(id)
        End Function

        Private Class Entry
            Implements ILFEntry

            Public Sub New(id As Integer)
                Me.ID = id
            End Sub

            Public ReadOnly Property ID As Integer Implements ILFEntry.ID
        End Class
    End Class

End Namespace

Namespace Laserfiche.RepositoryAccess

    Public Class ConnectionWrapper
        Implements IDisposable

        Public Sub New(database As LFSO90Lib.ILFDatabase)
            Me.Database = database
        End Sub

        Public ReadOnly Property Database As LFSO90Lib.ILFDatabase

        ''' <summary>
        ''' The repository belongs to the host, which closes it.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace

Namespace Laserfiche.Workflow.Activities

    Public Module ActivityExecutionContextExtensions
        ''' <summary>
        ''' Hands on the repository that the host gave the execution context.
        ''' </summary>
        <Extension()>
        Public Function OpenConnection90(executionContext As ActivityExecutionContext) As Laserfiche.RepositoryAccess.ConnectionWrapper
            Return New Laserfiche.RepositoryAccess.ConnectionWrapper(CType(executionContext.GetService(GetType(LFSO90Lib.ILFDatabase)), LFSO90Lib.ILFDatabase))
        End Function
    End Module

End Namespace
