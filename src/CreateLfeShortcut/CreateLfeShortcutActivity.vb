' Builds a Laserfiche shortcut file (.lfe), an XML file that points to one repository entry, from
' within a workflow activity. Execute opens a repository connection and checks the license. It
' then deserializes the four option strings into their classes, resolves tokens and cleans the
' target folder and file name. Next it calls ValidatePath to make sure the folder exists, builds
' the XML and saves it, setting Success only after the save. The shared constructor registers an
' assembly resolver that loads the licensing library from an embedded resource. Any exception sets
' Success to False, is tracked, and closes the activity.
Imports System
Imports System.Workflow.ComponentModel
Imports System.Xml
Imports System.IO

Imports Laserfiche.RepositoryAccess
Imports Laserfiche.Workflow.Activities
Imports Laserfiche.Workflow.Activities.Custom

Imports Laserfiche.Custom.Activities
Imports LogicNP.CryptoLicensing


Namespace CreateLfeShortcut
Public Class CreateLfeShortcutActivity
    Inherits Laserfiche.Custom.Activities.CustomProfileActivity

    ''' <summary>
    ''' A shared constructor runs before the type is first used, so the resolver is in place before
    ''' Execute needs the licensing types.
    ''' </summary>
    Shared Sub New()
        AddHandler System.AppDomain.CurrentDomain.AssemblyResolve, AddressOf CurrentDomain_AssemblyResolve
    End Sub

    ''' <summary>
    ''' Runs only when normal assembly probing fails. For the licensing library it loads the
    ''' embedded resource whose name ends in the DLL name. Any other request returns Nothing, so the
    ''' runtime reports its usual load failure.
    ''' </summary>
    Public Shared Function CurrentDomain_AssemblyResolve(sender As Object, args As ResolveEventArgs) As System.Reflection.Assembly
        If (args.Name.Contains("LogicNP.CryptoLicensing")) Then
            For Each manifestResourceName As String In System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceNames
                If (manifestResourceName.EndsWith("LogicNP.CryptoLicensing.dll")) Then
                    Dim stream As IO.Stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(manifestResourceName)
                    Dim b As Byte() = New Byte(CInt(stream.Length)) {}
                    stream.Read(b, 0, b.Length)
                    Return System.Reflection.Assembly.Load(b)
                End If
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Each option field holds a serialized string, which Execute converts with CStr and
    ''' deserializes into its options class. ShortcutOptions matches what ShortcutControl.Save
    ''' writes.
    ''' </summary>
    Private _destinationOptions As Object = String.Empty
    Private _documentOptions As Object = String.Empty
    Private _repositoryOptions As Object = String.Empty
    Private _shortcutOptions As Object = String.Empty
    ''' <summary>
    ''' Set to True only after the file is saved. It stays False when ValidatePath returns False,
    ''' and it is set to False on any exception.
    ''' </summary>
    Private _success As Boolean = False
    Private _licenseDialog As Object = Nothing

    Public Property DestinationOptions As Object
        Get
            Return _destinationOptions
        End Get
        Set(value As Object)
            _destinationOptions = value
        End Set
    End Property

    Public Property DocumentOptions As Object
        Get
            Return _documentOptions
        End Get
        Set(value As Object)
            _documentOptions = value
        End Set
    End Property

    Public Property RepositoryOptions As Object
        Get
            Return _repositoryOptions
        End Get
        Set(value As Object)
            _repositoryOptions = value
        End Set
    End Property

    Public Property ShortcutOptions As Object
        Get
            Return _shortcutOptions
        End Get
        Set(value As Object)
            _shortcutOptions = value
        End Set
    End Property

    Public Property Success As Boolean
        Get
            Return _success
        End Get
        Set(value As Boolean)
            _success = value
        End Set
    End Property

    Public Property LicenseDialog As Object
        Get
            Return _licenseDialog
        End Get
        Set(value As Object)
            _licenseDialog = value
        End Set
    End Property

    ''' <summary>
    ''' Returns through the base Execute when the run succeeds or nothing is written, and returns
    ''' Closed directly from the catch when an error occurs.
    ''' </summary>
    Protected Overrides Function Execute(ByVal executionContext As System.Workflow.ComponentModel.ActivityExecutionContext) As System.Workflow.ComponentModel.ActivityExecutionStatus
        'This method is executed when the activity executes

        Using cw As ConnectionWrapper = executionContext.OpenConnection90
            Try
                ' Get the ILFDatabase for the current repository from the ConnectionWrapper
                Dim mydb As LFSO90Lib.ILFDatabase = cw.Database

                Dim license As CryptoLicense = LicenseModule.CreateLicense()

                'Deserialize properties
                Dim DestinationOptions_New As DestinationClass = ObjectSerializer.Deserialize(Of DestinationClass)(CStr(DestinationOptions))
                Dim DocumentOptions_New As DocumentClass = ObjectSerializer.Deserialize(Of DocumentClass)(CStr(DocumentOptions))
                Dim RepositoryOptions_New As RepositoryClass = ObjectSerializer.Deserialize(Of RepositoryClass)(CStr(RepositoryOptions))
                Dim ShortcutOptions_New As ShortcutClass = ObjectSerializer.Deserialize(Of ShortcutClass)(CStr(ShortcutOptions))

                ' An invalid license throws into the catch below, so nothing is written. An
                ' evaluation license continues but logs its status.
                If (license.Status <> LicenseStatus.Valid) Then
                    Throw New Exception("This activity is not licensed or the evaluation period is over.")
                ElseIf (license.IsEvaluationLicense()) Then
                    Me.TrackInformation("The evaluation license for this activity is: " & license.Status.ToString())
                End If

                'Resolve tokens
                If DestinationOptions_New.Folder.Contains("%") Then
                    DestinationOptions_New.Folder = Me.ResolveTokensInText(executionContext, DestinationOptions_New.Folder)
                End If

                ' Makes sure the folder string ends in a separator, so "C:\Out" becomes "C:\Out\".
                If Not DestinationOptions_New.Folder.EndsWith("\") Then
                    DestinationOptions_New.Folder += "\"
                End If

                If DestinationOptions_New.FileName.Contains("%") Then
                    DestinationOptions_New.FileName = Me.ResolveTokensInText(executionContext, DestinationOptions_New.FileName)
                End If

                ' Tokens are resolved first so that resolved values are cleaned as well. For
                ' example, "Inv:oice?" becomes "Invoice.lfe".
                DestinationOptions_New.FileName = ValidFileName(DestinationOptions_New.FileName) & ".lfe"

                ' Returns False only for a mode other than CREATE, WARN or ERROR. In that case no
                ' file is written, no error is raised and Success stays False.
                If ValidatePath(DestinationOptions_New.Folder, DestinationOptions_New.CreateFolder) Then
                    Dim xmlDoc As XmlDocument = New XmlDocument()

                    'Create required items in XML
                    Dim xmlDeclaration As XmlDeclaration = xmlDoc.CreateXmlDeclaration("1.0", "Unicode", Nothing)
                    Dim xmlRoot As XmlElement = xmlDoc.CreateElement("laserfiche")
                    ' DocumentElement is still Nothing here, so the declaration becomes the first
                    ' child and the root is appended after it.
                    xmlDoc.InsertBefore(xmlDeclaration, xmlDoc.DocumentElement)
                    xmlDoc.AppendChild(xmlRoot)

                    Dim xmlRepo As XmlElement = xmlDoc.CreateElement("repository")
                    xmlRepo.SetAttribute("name", RepositoryOptions_New.Name)
                    xmlRepo.SetAttribute("domainauth", IIf(RepositoryOptions_New.UseWindowsAuth, "y", "n"))
                    ' PrependChild keeps repository ahead of the entry element that is appended
                    ' later, giving laserfiche > repository, entry.
                    xmlDoc.DocumentElement.PrependChild(xmlRepo)

                    'Get Entry ID
                    Dim entryid As Integer
                    ' Any value other than "ID" takes the path branch; ShortcutControl writes
                    ' either "ID" or "PATH".
                    If ShortcutOptions_New.RetrieveByMethod = "ID" Then
                        If ShortcutOptions_New.ID.Contains("%") Then
                            ShortcutOptions_New.ID = Me.ResolveTokensInText(executionContext, ShortcutOptions_New.ID)
                        End If

                        ' A resolved ID that is not numeric makes CInt throw, and the catch
                        ' handles it.
                        entryid = CInt(ShortcutOptions_New.ID)
                    Else
                        'By path
                        If ShortcutOptions_New.Path.Contains("%") Then
                            ShortcutOptions_New.Path = Me.ResolveTokensInText(executionContext, ShortcutOptions_New.Path)
                        End If

                        ' Looks up the entry through the repository connection, and a lookup
                        ' failure goes to the catch.
                        entryid = mydb.GetEntryByPath(ShortcutOptions_New.Path).ID
                    End If

                    Dim xmlEntry As XmlElement = xmlDoc.CreateElement("entry")
                    xmlEntry.SetAttribute("id", entryid.ToString)
                    xmlEntry.SetAttribute("makeroot", IIf(ShortcutOptions_New.OpenAsRoot, "y", "n"))
                    If (String.IsNullOrEmpty(DocumentOptions_New.OpenToPage) = False) Then
                        ' The user gives a 1-based page and the file stores it zero-based, so "3"
                        ' is written as "2".
                        xmlEntry.SetAttribute("page", (CInt(DocumentOptions_New.OpenToPage) - 1).ToString)
                    End If

                    If (String.IsNullOrEmpty(DocumentOptions_New.OpenVersion) = False) Then
                        xmlEntry.SetAttribute("version", DocumentOptions_New.OpenVersion)
                    End If

                    ' Any other view mode leaves the mode attribute unset.
                    Select Case DocumentOptions_New.ViewMode
                        Case "Metadata Dialog"
                            xmlEntry.SetAttribute("mode", "0")
                        Case "Document Viewer"
                            xmlEntry.SetAttribute("mode", "1")
                    End Select
                    xmlDoc.DocumentElement.AppendChild(xmlEntry)

                    ' The file's encoding follows the "Unicode" declaration created above.
                    xmlDoc.Save(Path.Combine(DestinationOptions_New.Folder, DestinationOptions_New.FileName))
                    Me.Success = True
                End If
                license.Dispose()
            Catch ex As Exception
                Me.Success = False
                Me.TrackError(ex)
                ' Returns Closed without calling the base Execute.
                Return ActivityExecutionStatus.Closed
            End Try
        End Using

        Return MyBase.Execute(executionContext)
    End Function

    ''' <summary>
    ''' Removes every character the platform forbids in file names. If every character is invalid,
    ''' the result is empty and the name becomes ".lfe".
    ''' </summary>
    Private Function ValidFileName(fileName As String) As String
        For Each c As Char In Path.GetInvalidFileNameChars()
            fileName = fileName.Replace(c, "")
        Next
        Return fileName
    End Function

    ''' <summary>
    ''' Returns True when the folder exists or was created. Mode is matched case-sensitively: CREATE
    ''' creates the folder silently, WARN creates it and logs a warning, and ERROR fails.
    ''' </summary>
    Private Function ValidatePath(path As String, mode As String) As Boolean
        Dim valid As Boolean = False
        Try
            'Get folder path
            If (Directory.Exists(path)) Then
                valid = True
            Else
                Select Case mode
                    Case "CREATE"
                        Directory.CreateDirectory(path)
                        valid = True
                    Case "WARN"
                        Directory.CreateDirectory(path)
                        Me.TrackWarning("Folder '" & path & "' did not exist but was created.")
                        valid = True
                    Case "ERROR"
                        Throw New Exception("Folder '" & path & "' does not exist.")
                End Select
            End If

        Catch ex As Exception
            ' Wraps every error, including the ERROR-mode one, giving for example "Error
            ' validating folder path. Folder 'X' does not exist."
            Throw New Exception("Error validating folder path. " & ex.Message)
        End Try

        Return valid
    End Function

End Class
End Namespace
