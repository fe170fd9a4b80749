''' <summary>
''' Describes one field by its Name, a DisplayName, a Type and a LookupType, all plain strings, and
''' is the item type of FieldCollection.
''' </summary>
<System.Serializable()> _
Public Class Field
    Private _Name As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property
    Private _DisplayName As String
    Public Property DisplayName() As String
        Get
            Return _DisplayName
        End Get
        Set(ByVal value As String)
            _DisplayName = value
        End Set
    End Property
    Private _Type As String
    Public Property Type() As String
        Get
            Return _Type
        End Get
        Set(ByVal Value As String)
            _Type = Value
        End Set
    End Property
    Private _LookupType As String
    Public Property LookupType() As String
        Get
            Return _LookupType
        End Get
        Set(ByVal Value As String)
            _LookupType = Value
        End Set
    End Property
    ''' <summary>
    ''' Defaults are empty strings rather than Nothing, so string methods called on the properties
    ''' of a new Field do not fail.
    ''' </summary>
    Sub New()
        [Name] = ""
        DisplayName = ""
        Type = ""
        LookupType = ""
    End Sub
    ''' <summary>
    ''' Arguments are copied into the properties in the given order: name, display name, type,
    ''' lookup type.
    ''' </summary>
    Sub New(ByVal sName As String, ByVal sDisplayName As String, ByVal sType As String, ByVal sLookupType As String)
        [Name] = sName
        DisplayName = sDisplayName
        Type = sType
        LookupType = sLookupType
    End Sub
    ''' <summary>
    ''' Anything that renders a Field through ToString shows DisplayName, not Name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return DisplayName
    End Function
End Class
