''' <summary>
''' Holds the destination folder, file name and missing-folder choice that DestinationControl builds
''' in Save and reads back in UpdatePropertyPane, passing through ObjectSerializer as XML.
''' </summary>
<Serializable()> _
Public Class DestinationClass
    ''' <summary>
    ''' Save writes CREATE, WARN or ERROR, and UpdatePropertyPane checks the matching radio button,
    ''' so other text checks none; empty XML keeps this CREATE default.
    ''' </summary>
    Private _createFolder As String = "CREATE"
    Private _folder As String = String.Empty
    Private _filename As String = String.Empty

    Public Property CreateFolder() As String
        Get
            Return _createFolder
        End Get
        Set(ByVal value As String)
            _createFolder = value
        End Set
    End Property

    Public Property Folder() As String
        Get
            Return _folder
        End Get
        Set(ByVal value As String)
            _folder = value
        End Set
    End Property

    Public Property FileName() As String
        Get
            Return _filename
        End Get
        Set(ByVal value As String)
            _filename = value
        End Set
    End Property

End Class
