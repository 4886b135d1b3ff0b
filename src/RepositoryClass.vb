''' <summary>
''' Holds a repository name and a Windows-authentication flag. A new instance, or
''' ObjectSerializer.Deserialize given empty XML, starts with an empty name and False.
''' </summary>
<Serializable()> _
Public Class RepositoryClass
    Private _name As String = String.Empty
    Private _useWindowsAuth As Boolean = False

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Public Property UseWindowsAuth() As Boolean
        Get
            Return _useWindowsAuth
        End Get
        Set(ByVal value As Boolean)
            _useWindowsAuth = value
        End Set
    End Property
End Class
