' Stand-in for the workflow SDK's design-time attributes and property serializer
' (Laserfiche.Custom.Activities.Design). The designer reads the attributes off the proxy; PropertySerializer
' writes one XML element a property, with the value's type, and reads it back.

Imports System.Globalization
Imports System.Xml

Namespace Laserfiche.Custom.Activities.Design

    ''' <summary>
    ''' The activity class that the workflow server runs for this proxy.
    ''' </summary>
    Public Class ActivityTypeAttribute
        Inherits Attribute

        Public Sub New(activityType As Type)
            Me.ActivityType = activityType
        End Sub

        Public ReadOnly Property ActivityType As Type
    End Class

    Public Class ActivityImageAttribute
        Inherits Attribute

        Public Sub New(imagePath As String, isFile As Boolean)
        End Sub
    End Class

    Public Class ActivityKeywordsAttribute
        Inherits Attribute

        Public Sub New(keywords As String())
        End Sub
    End Class

    Public Class AdvertiseTokenAttribute
        Inherits Attribute

        Public Sub New(tokenName As String)
        End Sub
    End Class

    Public Class CheckboxAttribute
        Inherits Attribute

        Public Sub New(text As String)
        End Sub
    End Class

    ''' <summary>
    ''' The place of a property in the designer's list.
    ''' </summary>
    Public Class SortIndexAttribute
        Inherits Attribute

        Public Sub New(sortIndex As Integer)
            Me.SortIndex = sortIndex
        End Sub

        Public ReadOnly Property SortIndex As Integer
    End Class

    ''' <summary>
    ''' The edit panel that the designer shows for a property.
    ''' </summary>
    Public Class CustomEditControlAttribute
        Inherits Attribute

        Public Sub New(editControlType As Type)
            Me.EditControlType = editControlType
        End Sub

        Public ReadOnly Property EditControlType As Type
    End Class

    Public NotInheritable Class PropertySerializer

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Writes &lt;name type="..."&gt;value&lt;/name&gt;, or &lt;name /&gt; for Nothing.
        ''' </summary>
        Public Shared Sub Serialize(value As Object, writer As XmlWriter, name As String)
            writer.WriteStartElement(name)
            If value IsNot Nothing Then
                writer.WriteAttributeString("type", value.GetType().FullName)
                writer.WriteString(Convert.ToString(value, CultureInfo.InvariantCulture))
            End If
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Reads the element that Serialize wrote under this name.
        ''' </summary>
        Public Shared Function Deserialize(Of T)(reader As XmlReader, name As String) As T
            reader.MoveToContent()
            If Not reader.IsStartElement(name) Then
                Throw New XmlException("Expected the property " & name & ".")
            End If
            Dim typeName As String = reader.GetAttribute("type")
            Dim text As String = reader.ReadElementContentAsString()
            If typeName Is Nothing Then
                Return Nothing
            End If
            Return DirectCast(Convert.ChangeType(text, Type.GetType(typeName, True), CultureInfo.InvariantCulture), T)
        End Function
    End Class

End Namespace
