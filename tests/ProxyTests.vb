Imports CreateLfeShortcut
Imports CreateLfeShortcut.CreateLfeShortcut
Imports CreateLfeShortcut.CreateLfeShortcut.CreateLfeShortcut
Imports Host
Imports Laserfiche.Workflow.ComponentModel
Imports Xunit

Public Class ProxyTests

    ''' <summary>
    ''' Builds a step that passes validation; both the shortcut ID and the destination file name use
    ''' the %(Entry) token so the rename test can follow it into two options.
    ''' </summary>
    Private Shared Function CompleteStep() As CreateLfeShortcutActivityProxy
        Return New CreateLfeShortcutActivityProxy With {
            .ShortcutOptions = ObjectSerializer.Serialize(New ShortcutClass With {.ID = "%(Entry)"}),
            .RepositoryOptions = ObjectSerializer.Serialize(New RepositoryClass With {.Name = "Repo"}),
            .DestinationOptions = ObjectSerializer.Serialize(New DestinationClass With {.FileName = "%(Entry)", .Folder = "C:\Out"}),
            .Success = True}
    End Function

    <Fact>
    Public Sub ValidationNamesWhatIsMissing()
        ' A blank proxy reports one message per option, in shortcut, repository, destination
        ' order.
        Assert.Equal({"An entry ID must be specified.", "A repository name must be specified.", "Both file name and folder must be specified."},
                     ValidateStep(New CreateLfeShortcutActivityProxy))

        Dim proxy = CompleteStep()
        Assert.Empty(ValidateStep(proxy))
        ' With RetrieveByMethod PATH, a filled ID does not count; only a path does.
        proxy.ShortcutOptions = ObjectSerializer.Serialize(New ShortcutClass With {.RetrieveByMethod = "PATH", .ID = "12"})
        proxy.DestinationOptions = ObjectSerializer.Serialize(New DestinationClass With {.Folder = "C:\Out"})
        ' A folder without a file name still fails destination validation, while the repository,
        ' already valid, adds no message.
        Assert.Equal({"An entry path must be specified.", "Both file name and folder must be specified."}, ValidateStep(proxy))
    End Sub

    <Fact>
    Public Sub SavedStepLoadsBackTheSameValues()
        Dim proxy = CompleteStep()
        ' GetTempFileName creates an empty file, which SaveStep then writes to.
        Dim stepFile = IO.Path.GetTempFileName()

        SaveStep(proxy, stepFile)
        Dim loaded = LoadStep(stepFile)

        ' Every property the proxy reports must load back equal, so a property missed by saving or
        ' loading fails here.
        For Each propertyName In proxy.GetPropertyNames()
            Assert.Equal(proxy.GetProperty(propertyName), loaded.GetProperty(propertyName))
        Next
        Assert.True(loaded.Success)
        ' DocumentOptions was never set, so it must stay Nothing after loading.
        Assert.Null(loaded.DocumentOptions)
        IO.File.Delete(stepFile)
    End Sub

    <Fact>
    Public Sub PublishedActivityHoldsTheProxysValues()
        Dim proxy = CompleteStep()
        ' The publisher is built over the proxy, and Publish leaves the activity it created in
        ' publisher.Activity.
        Dim publisher As New Publisher(proxy)

        proxy.Publish(publisher)

        Dim activity = Assert.IsType(Of CreateLfeShortcutActivity)(publisher.Activity)
        ' Each option string passes to the activity unchanged, and the unset DocumentOptions stays
        ' Nothing.
        Assert.Equal({proxy.ShortcutOptions, proxy.RepositoryOptions, proxy.DestinationOptions, Nothing}, {activity.ShortcutOptions, activity.RepositoryOptions, activity.DestinationOptions, activity.DocumentOptions})
        Assert.True(activity.Success)
    End Sub

    <Fact>
    Public Sub RenamedTokenIsRenamedInEachOption()
        Dim proxy = CompleteStep()
        Dim unchanged = CompleteStep()

        ' A token that no option uses leaves the serialized text identical.
        proxy.RenameToken("Other", "Else")
        Assert.Equal(unchanged.ShortcutOptions, proxy.ShortcutOptions)

        ' Expected values come from plain text replacement on the serialized XML, so the rename
        ' must change only the token text.
        proxy.RenameToken("Entry", "Document")
        Assert.Equal(unchanged.ShortcutOptions.Replace("%(Entry)", "%(Document)"), proxy.ShortcutOptions)
        Assert.Equal(unchanged.DestinationOptions.Replace("%(Entry)", "%(Document)"), proxy.DestinationOptions)
        ' The repository option holds no token, so it is unchanged.
        Assert.Equal(unchanged.RepositoryOptions, proxy.RepositoryOptions)
    End Sub

    <Fact>
    Public Sub InitializeAttachesAndUninitializeDetachesTheWorkflowHandler()
        Dim proxy As New CreateLfeShortcutActivityProxy
        Dim workflow As New CountingWorkflow

        ' CountingWorkflow counts adds and removes through its event accessors, so 1 then 0 shows
        ' one handler attached and the same one detached.
        proxy.Initialize(workflow)
        Assert.Equal(1, workflow.Handlers)
        proxy.Uninitialize(workflow)
        Assert.Equal(0, workflow.Handlers)
        ' Passes as long as a Nothing workflow raises no exception.
        proxy.Initialize(Nothing)
    End Sub

    Private Class CountingWorkflow
        Implements IWorkflow

        ''' <summary>
        ''' Net count of handlers currently attached: the add accessor increments it and the remove
        ''' accessor decrements it.
        ''' </summary>
        Public Handlers As Integer

        Public Custom Event ActivityPropertyChanged As EventHandler(Of PropertyChangedEventArgs) Implements IWorkflow.ActivityPropertyChanged
            AddHandler(value As EventHandler(Of PropertyChangedEventArgs))
                Handlers += 1
            End AddHandler
            RemoveHandler(value As EventHandler(Of PropertyChangedEventArgs))
                Handlers -= 1
            End RemoveHandler
            RaiseEvent(sender As Object, e As PropertyChangedEventArgs)
            End RaiseEvent
        End Event
    End Class

End Class
