''' <summary>
''' Holds a retrieval method, an ID, a path and an open-as-root flag as public read/write
''' properties. XmlSerializer turns each one into an XML element named after its property.
''' </summary>
<Serializable()> _
Public Class ShortcutClass
    ''' <summary>
    ''' Defaults to "ID" whenever the XML omits this element.
    ''' </summary>
    Private _retrieveByMethod As String = "ID"
    Private _id As String = String.Empty
    Private _path As String = String.Empty
    Private _rootNode As Boolean = False

    Public Property RetrieveByMethod() As String
        Get
            Return _retrieveByMethod
        End Get
        Set(ByVal value As String)
            _retrieveByMethod = value
        End Set
    End Property

    Public Property ID() As String
        Get
            Return _id
        End Get
        Set(ByVal value As String)
            _id = value
        End Set
    End Property

    Public Property Path() As String
        Get
            Return _path
        End Get
        Set(ByVal value As String)
            _path = value
        End Set
    End Property

    ''' <summary>
    ''' The XML element is named OpenAsRoot after the property, not the field. Renaming it makes XML
    ''' stored earlier come back False.
    ''' </summary>
    Public Property OpenAsRoot() As Boolean
        Get
            Return _rootNode
        End Get
        Set(ByVal value As Boolean)
            _rootNode = value
        End Set
    End Property

End Class
