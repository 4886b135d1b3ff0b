Imports CreateLfeShortcut
Imports CreateLfeShortcut.CreateLfeShortcut
Imports CreateLfeShortcut.CreateLfeShortcut.CreateLfeShortcut
Imports Host
Imports Xunit

Public Class RunTests

    <Fact>
    Public Sub AnUnlicensedRunFailsWithTheLicensingError()
        ' Uses PATH lookup with the %(Doc) token, so the run must resolve the token before finding
        ' the entry.
        Dim proxy As New CreateLfeShortcutActivityProxy With {
            .ShortcutOptions = ObjectSerializer.Serialize(New ShortcutClass With {.RetrieveByMethod = "PATH", .Path = "\Invoices\%(Doc)"}),
            .RepositoryOptions = ObjectSerializer.Serialize(New RepositoryClass With {.Name = "Repo"}),
            .DestinationOptions = ObjectSerializer.Serialize(New DestinationClass With {.FileName = "%(Doc)", .Folder = IO.Path.GetTempPath()})}
        ' The repository maps the path that %(Doc) expands to, "\Invoices\Invoice 42", to entry
        ' 42, so the lookup itself could succeed.
        Dim repository As New LFSO90Lib.LFDatabase(New Dictionary(Of String, Integer) From {{"\Invoices\Invoice 42", 42}})

        ' Doc is supplied as "Invoice 42", which makes the resolved path match the repository key
        ' above.
        Dim activity = RunStep(proxy, New Dictionary(Of String, String) From {{"Doc", "Invoice 42"}}, repository)

        Assert.False(activity.Success)
        ' Despite valid options and a matching entry, the run fails with exactly one tracked
        ' message, the licensing error.
        Assert.Equal({"Error: This activity is not licensed or the evaluation period is over."}, activity.TrackedMessages)
    End Sub

    <Fact>
    Public Sub TheLicensingAssemblyIsServedFromTheEmbeddedResource()
        ' The request carries a full display name with version and key token, and the served
        ' assembly's simple name matches it.
        Dim served = CreateLfeShortcutActivity.CurrentDomain_AssemblyResolve(Nothing, New ResolveEventArgs("LogicNP.CryptoLicensing, Version=1.0.0.0, Culture=neutral, PublicKeyToken=null"))

        Assert.Equal("LogicNP.CryptoLicensing", served.GetName().Name)
        ' An assembly loaded from a byte array has no file location, which shows it came from the
        ' embedded resource rather than from disk.
        Assert.Equal("", served.Location)
        ' Any other name returns Nothing, so the runtime goes on with its normal resolution.
        Assert.Null(CreateLfeShortcutActivity.CurrentDomain_AssemblyResolve(Nothing, New ResolveEventArgs("System.Other")))
    End Sub

End Class
