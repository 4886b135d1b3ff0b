' The host's part of the workflow designer and of the workflow server, and no more: it loads the plug-in's
' proxy, shows its edit panels, saves, validates and renames tokens in a step file, and runs the step's
' activity against the stand-in repository of Repository.txt (one entry a line: ID, a tab, the path).
'
'   Host [STEP]                    the designer window for STEP (Step.xml if none is named)
'   Host run STEP [Name=Value ...] run the step with these token values, print what it tracked and Success
'   Host rename STEP OLD NEW       the token OLD was renamed to NEW in the workflow; STEP is saved
'   Host validate STEP             print the validation errors, one a line

Imports System.Windows.Forms
Imports System.Workflow.ComponentModel
Imports System.Xml
Imports CreateLfeShortcut.CreateLfeShortcut
Imports CreateLfeShortcut.CreateLfeShortcut.CreateLfeShortcut
Imports Laserfiche.Custom.Activities
Imports Laserfiche.Custom.Activities.Design
Imports Laserfiche.Workflow.ComponentModel

Public Module Program

    <STAThread()>
    Public Sub Main(args As String())
        Select Case If(args.Length > 0, args(0), "")
            Case "run"
                Dim tokens = args.Skip(2).Select(Function(arg) arg.Split(New Char() {"="c}, 2)).ToDictionary(Function(pair) pair(0), Function(pair) pair(1))
                Dim activity = RunStep(LoadStep(args(1)), tokens, New LFSO90Lib.LFDatabase(ReadRepository()))
                For Each message As String In activity.TrackedMessages
                    Console.WriteLine(message)
                Next
                Console.WriteLine("Success: " & activity.Success)
            Case "rename"
                Dim proxy = LoadStep(args(1))
                proxy.RenameToken(args(2), args(3))
                SaveStep(proxy, args(1))
            Case "validate"
                For Each message As String In ValidateStep(LoadStep(args(1)))
                    Console.WriteLine(message)
                Next
            Case Else
                Application.EnableVisualStyles()
                Application.Run(New DesignerForm(If(args.Length > 0, args(0), "Step.xml")))
        End Select
    End Sub

    Public Function LoadStep(path As String) As CreateLfeShortcutActivityProxy
        Dim proxy As New CreateLfeShortcutActivityProxy
        Using reader = XmlReader.Create(path)
            reader.ReadStartElement("Step")
            proxy.ReadXml(reader)
        End Using
        Return proxy
    End Function

    Public Sub SaveStep(proxy As CustomProfileActivityProxy, path As String)
        Using writer = XmlWriter.Create(path, New XmlWriterSettings With {.Indent = True})
            writer.WriteStartElement("Step")
            proxy.WriteXml(writer)
            writer.WriteEndElement()
        End Using
    End Sub

    Public Function ValidateStep(proxy As CustomProfileActivityProxy) As List(Of String)
        Dim errors As New ValidationErrors
        proxy.Validate(errors)
        Return errors
    End Function

    ''' <summary>
    ''' Publishes the proxy into a new activity and runs it as the workflow server does.
    ''' </summary>
    Public Function RunStep(proxy As CreateLfeShortcutActivityProxy, tokens As IDictionary(Of String, String), repository As LFSO90Lib.ILFDatabase) As CreateLfeShortcutActivity
        Dim publisher As New Publisher(proxy)
        proxy.Publish(publisher)
        Dim activity = CType(publisher.Activity, CreateLfeShortcutActivity)
        Dim executionContext As New ActivityExecutionContext(tokens, repository)
        executionContext.ExecuteActivity(activity)
        Return activity
    End Function

    Private Function ReadRepository() As Dictionary(Of String, Integer)
        Return IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Repository.txt")).
            Select(Function(line) line.Split(ControlChars.Tab)).
            ToDictionary(Function(fields) fields(1), Function(fields) CInt(fields(0)))
    End Function

End Module

''' <summary>
''' Assigns each published value to the same property of a new activity of the type that the proxy's
''' ActivityTypeAttribute names.
''' </summary>
Public Class Publisher
    Implements IWorkflowProxyPublisher

    Public Sub New(proxy As CustomProfileActivityProxy)
        Dim activityType = CType(Attribute.GetCustomAttribute(proxy.GetType(), GetType(ActivityTypeAttribute)), ActivityTypeAttribute)
        Activity = Activator.CreateInstance(activityType.ActivityType)
    End Sub

    Public ReadOnly Property Activity As Object

    Public Sub AssignToProperty(proxy As IActivityProxyEx, propertyName As String, value As Object) Implements IWorkflowProxyPublisher.AssignToProperty
        CallByName(Activity, propertyName, CallType.Let, value)
    End Sub
End Class

Public Class ValidationErrors
    Inherits List(Of String)
    Implements IValidationErrorCollection

    Public Sub AddError(message As String) Implements IValidationErrorCollection.AddError
        Add(message)
    End Sub
End Class

Public Class HostWorkflow
    Implements IWorkflow

    Public Event ActivityPropertyChanged As EventHandler(Of Laserfiche.Workflow.ComponentModel.PropertyChangedEventArgs) Implements IWorkflow.ActivityPropertyChanged
End Class
