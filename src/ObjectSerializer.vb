Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Utility class to serialize configuration objects to xml and vice versa
''' 
''' -- Never expose this class to the user
''' </summary>
Public NotInheritable Class ObjectSerializer

    Private Sub New()

    End Sub

    ''' <summary>
    ''' serializes config object to xml by writing to streams
    ''' </summary>
    Public Shared Function Serialize(ByVal objectToSerialize As Object) As String
        ' Any failure, including a Nothing argument, returns Nothing instead of throwing, so
        ' callers get either XML text or Nothing.
        Dim xmlString As String = String.Empty
        Try
            Dim textWriter As New StringWriter()
            ' The serializer is built from the runtime type, so the XML root element follows the
            ' object's actual class.
            Dim xmlSerializer As New XmlSerializer(objectToSerialize.GetType())
            xmlSerializer.Serialize(textWriter, objectToSerialize)
            xmlString = textWriter.ToString()
            textWriter.Close()
            textWriter.Dispose()
        Catch ex As Exception
            xmlString = Nothing
        End Try
        Return xmlString
    End Function

    ''' <summary>
    ''' deserializes xml to config object
    ''' </summary>
    Public Shared Function Deserialize(Of T As New)(ByVal xml As String) As T
        ' Null or empty xml returns a new T with its field defaults. Malformed xml throws the
        ' serializer's error.
        Dim ConfigObject As New T()
        If Not String.IsNullOrEmpty(xml) Then
            ' prepare the stream and serializer
            Dim textReader As New StringReader(xml)
            Dim xmlSerializer As New XmlSerializer(GetType(T))
            'deserialize
            ConfigObject = DirectCast(xmlSerializer.Deserialize(textReader), T)
            'close the streams
            textReader.Close()
            textReader.Dispose()
        End If
        Return ConfigObject
    End Function
End Class
