' Holds one row of the Torlafen_User table as a serializable object, together with a typed list of
' such objects. Each column is kept in an Object field, where Nothing marks a missing value. The
' setter stores whatever it is given, and the getter converts the value to Long or String only
' when it is read, so a bad value shows up on the first read rather than at assignment. The shared
' SelectStatement lists the columns in the same order as the properties.
Imports System
Imports System.Collections

Imports SelroTo.Interfaces

<Serializable()> _
Public Class AppUser
    Implements SelroTo.Interfaces.IAppUser

    ''' <summary>
    ''' Starts with the column list and has no SELECT keyword, so it is meant to be appended after
    ''' one. The six columns follow the order of the six properties below, and any added WHERE or
    ''' ORDER BY must refer to the table through the alias T1.
    ''' </summary>
    Public Shared SelectStatement As String = "T1.UserID, T1.UserPass, T1.UserName, T1.UserFullName, T1.UserPassNT, T1.UserNameNT FROM Torlafen_User T1"

    ''' <summary>
    ''' Nothing here means the column is null or was never set. DBNull.Value is not Nothing, so it
    ''' counts as present and makes the Long conversion in the getter throw InvalidCastException.
    ''' </summary>
    Private _UserID As Object
    Public ReadOnly Property UserID_IsNull() As Boolean Implements SelroTo.Interfaces.IAppUser.UserID_IsNull
        Get
            Return Me._UserID Is Nothing
        End Get
    End Property
    Public Property UserID As Object Implements SelroTo.Interfaces.IAppUser.UserID
        Get
            If Me.UserID_IsNull Then
                Return Nothing
            Else
                ' The conversion follows VB rules: a boxed Integer 42 comes back as a boxed Long
                ' 42, a Double 4.5 rounds to the even Long 4, and a non-numeric string throws
                ' InvalidCastException.
                Return CType(Me._UserID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            ' Nothing is converted or checked on assignment, so the stored object keeps its own
            ' type until the getter reads it.
            Me._UserID = Value
        End Set
    End Property

    Private _UserPass As Object
    Public ReadOnly Property UserPass_IsNull() As Boolean Implements SelroTo.Interfaces.IAppUser.UserPass_IsNull
        Get
            Return Me._UserPass Is Nothing
        End Get
    End Property
    Public Property UserPass As Object Implements SelroTo.Interfaces.IAppUser.UserPass
        Get
            If Me.UserPass_IsNull Then
                Return Nothing
            Else
                Return CType(Me._UserPass, String)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._UserPass = Value
        End Set
    End Property

    Private _UserName As Object
    Public ReadOnly Property UserName_IsNull() As Boolean Implements SelroTo.Interfaces.IAppUser.UserName_IsNull
        Get
            Return Me._UserName Is Nothing
        End Get
    End Property
    Public Property UserName As Object Implements SelroTo.Interfaces.IAppUser.UserName
        Get
            If Me.UserName_IsNull Then
                Return Nothing
            Else
                Return CType(Me._UserName, String)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._UserName = Value
        End Set
    End Property

    Private _UserFullName As Object
    Public ReadOnly Property UserFullName_IsNull() As Boolean Implements SelroTo.Interfaces.IAppUser.UserFullName_IsNull
        Get
            Return Me._UserFullName Is Nothing
        End Get
    End Property
    Public Property UserFullName As Object Implements SelroTo.Interfaces.IAppUser.UserFullName
        Get
            If Me.UserFullName_IsNull Then
                Return Nothing
            Else
                Return CType(Me._UserFullName, String)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._UserFullName = Value
        End Set
    End Property

    Private _UserPassNT As Object
    Public ReadOnly Property UserPassNT_IsNull() As Boolean Implements SelroTo.Interfaces.IAppUser.UserPassNT_IsNull
        Get
            Return Me._UserPassNT Is Nothing
        End Get
    End Property
    Public Property UserPassNT As Object Implements SelroTo.Interfaces.IAppUser.UserPassNT
        Get
            If Me.UserPassNT_IsNull Then
                Return Nothing
            Else
                Return CType(Me._UserPassNT, String)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._UserPassNT = Value
        End Set
    End Property

    Private _UserNameNT As Object
    Public ReadOnly Property UserNameNT_IsNull() As Boolean Implements SelroTo.Interfaces.IAppUser.UserNameNT_IsNull
        Get
            Return Me._UserNameNT Is Nothing
        End Get
    End Property
    Public Property UserNameNT As Object Implements SelroTo.Interfaces.IAppUser.UserNameNT
        Get
            If Me.UserNameNT_IsNull Then
                Return Nothing
            Else
                Return CType(Me._UserNameNT, String)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._UserNameNT = Value
        End Set
    End Property


    ''' <summary>
    ''' Passes Nothing through every setter, so a new instance reports True from all six _IsNull
    ''' properties.
    ''' </summary>
    Public Sub New()
        Me.UserID = Nothing
        Me.UserPass = Nothing
        Me.UserName = Nothing
        Me.UserFullName = Nothing
        Me.UserPassNT = Nothing
        Me.UserNameNT = Nothing
    End Sub
End Class

''' <summary>
''' Wraps CollectionBase so that its members take and return AppUser only and callers need no casts.
''' CollectionBase's own validation rejects Nothing with ArgumentNullException.
''' </summary>
<Serializable()> _
Public Class AppUserCollection
    Inherits System.Collections.CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As AppUser
        Get
            ' An index below zero, or not less than Count, raises ArgumentOutOfRangeException from
            ' the inner list.
            Return CType(MyBase.List(index), AppUser)
        End Get
    End Property

    Public Sub Add(ByVal item As AppUser)
        MyBase.List.Add(CType(item, Object))
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As AppUser)
        ' The index may equal Count, which appends the item. Items at the index and after it each
        ' shift up by one.
        MyBase.List.Insert(index, CType(item, Object))
    End Sub

    Public Function ToArray() As AppUser()
        ' An upper bound of Count - 1 gives exactly Count slots. For an empty collection the bound
        ' is -1, which produces a zero-length array rather than an error.
        Dim arr(Me.Count - 1) As AppUser
        Dim i As Integer
        For i = 0 To Me.Count - 1
            ' Only references are copied, so the array shares its AppUser objects with the
            ' collection. Later adds or removes leave the array unchanged.
            arr(i) = Me.Item(i)
        Next
        Return arr
    End Function

End Class
