''' <summary>
''' Holds three text settings: a page to open to, a version and a view mode. XmlSerializer reads and
''' writes each of them through its public read/write property.
''' </summary>
<Serializable()> _
Public Class DocumentClass
    Private _openToPage As String = String.Empty
    Private _openVersion As String = String.Empty
    ''' <summary>
    ''' XmlSerializer keeps field defaults for elements missing from the XML, so empty or partial
    ''' XML yields "Document Viewer" here. OpenToPage and OpenVersion stay empty text.
    ''' </summary>
    Private _viewMode As String = "Document Viewer"

    Public Property OpenToPage() As String
        Get
            Return _openToPage
        End Get
        Set(ByVal value As String)
            _openToPage = value
        End Set
    End Property

    Public Property OpenVersion() As String
        Get
            Return _openVersion
        End Get
        Set(ByVal value As String)
            _openVersion = value
        End Set
    End Property

    Public Property ViewMode() As String
        Get
            Return _viewMode
        End Get
        Set(ByVal value As String)
            _viewMode = value
        End Set
    End Property

End Class
