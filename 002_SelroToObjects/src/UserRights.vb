' Models two links: UserRight joins a role to an action, and UserRole joins a user to a role, each
' carrying the descriptive columns pulled in by its SelectStatement join. Values are held untyped
' and converted on read, with _IsNull properties reporting unset fields. Each type has a typed
' collection whose ToArray copies items out in insertion order and whose AddArray appends an array
' directly to the inner list.
Imports SelroTo.Interfaces

''' <summary>
''' One role-action pair from Torlafen_UserRight, together with the descriptions and AppIDs of
''' both sides as joined by SelectStatement. Values are held as Object and converted only on read,
''' so Nothing means unset.
''' </summary>
<Serializable()> _
Public Class UserRight
  Implements SelroTo.Interfaces.IUserRight

  Private _RoleID As Object
  Private _ActionID As Object
  Private _ActionDescr As Object
  Private _RoleDescr As Object
  ''' <summary>
  ''' _ActionAppID and _RoleAppID hold the two AppID columns kept apart by the aliases in
  ''' SelectStatement. They may differ for one right, and nothing here checks them against each
  ''' other.
  ''' </summary>
  Private _ActionAppID As Object
  Private _RoleAppID As Object

  Public ReadOnly Property RoleID_IsNull() As Boolean Implements IUserRight.RoleID_IsNull
    Get
      Return (_RoleID Is Nothing)
    End Get
  End Property

  Public Property RoleID() As Object Implements SelroTo.Interfaces.IUserRight.RoleID
    Get
      If _RoleID Is Nothing Then Return Nothing
      ' A value outside Long range, such as a Decimal above 9223372036854775807, throws
      ' OverflowException here rather than in the setter.
      Return CLng(_RoleID)
    End Get
    Set(ByVal Value As Object)
      _RoleID = Value
    End Set
  End Property

  Public ReadOnly Property ActionID_IsNull() As Boolean Implements IUserRight.ActionID_IsNull
    Get
      Return (_ActionID Is Nothing)
    End Get
  End Property

  Public Property ActionID() As Object Implements SelroTo.Interfaces.IUserRight.ActionID
    Get
      If _ActionID Is Nothing Then Return Nothing
      Return CLng(_ActionID)
    End Get
    Set(ByVal Value As Object)
      _ActionID = Value
    End Set
  End Property

  Public ReadOnly Property ActionDescr_IsNull() As Boolean Implements IUserRight.ActionDescr_IsNull
    Get
      Return (_ActionDescr Is Nothing)
    End Get
  End Property

  Public Property ActionDescr() As Object Implements SelroTo.Interfaces.IUserRight.ActionDescr
    Get
      If _ActionDescr Is Nothing Then Return Nothing
      Return CStr(_ActionDescr)
    End Get
    Set(ByVal Value As Object)
      _ActionDescr = Value
    End Set
  End Property

  Public ReadOnly Property RoleDescr_IsNull() As Boolean Implements IUserRight.RoleDescr_IsNull
    Get
      Return (_RoleDescr Is Nothing)
    End Get
  End Property

  Public Property RoleDescr() As Object Implements SelroTo.Interfaces.IUserRight.RoleDescr
    Get
      If _RoleDescr Is Nothing Then Return Nothing
      Return CStr(_RoleDescr)
    End Get
    Set(ByVal Value As Object)
      _RoleDescr = Value
    End Set
  End Property

  Public ReadOnly Property ActionAppID_IsNull() As Boolean Implements IUserRight.ActionAppID_IsNull
    Get
      Return (_ActionAppID Is Nothing)
    End Get
  End Property

  Public Property ActionAppID() As Object Implements SelroTo.Interfaces.IUserRight.ActionAppID
    Get
      If _ActionAppID Is Nothing Then Return Nothing
      Return CLng(_ActionAppID)
    End Get
    Set(ByVal Value As Object)
      _ActionAppID = Value
    End Set
  End Property

  Public ReadOnly Property RoleAppID_IsNull() As Boolean Implements IUserRight.RoleAppID_IsNull
    Get
      Return (_RoleAppID Is Nothing)
    End Get
  End Property

  Public Property RoleAppID() As Object Implements SelroTo.Interfaces.IUserRight.RoleAppID
    Get
      If _RoleAppID Is Nothing Then Return Nothing
      Return CLng(_RoleAppID)
    End Get
    Set(ByVal Value As Object)
      _RoleAppID = Value
    End Set
  End Property

  ''' <summary>
  ''' The assignments run through the setters in a different order from the field declarations. This
  ''' has no effect, since each setter touches only its own field, and every _IsNull reports True
  ''' afterwards.
  ''' </summary>
  Public Sub New()
    Me.RoleID = Nothing
    Me.ActionID = Nothing
    Me.ActionAppID = Nothing
    Me.RoleAppID = Nothing
    Me.ActionDescr = Nothing
    Me.RoleDescr = Nothing
  End Sub

  ''' <summary>
  ''' A fragment without SELECT. Torlafen_Role and Torlafen_Action both have an AppID column, and
  ''' without the aliases the result would carry two columns named AppID. The INNER JOINs drop any
  ''' right whose role or action row is missing.
  ''' </summary>
  Public Shared SelectStatement As String = "T1.RoleID, T1.ActionID, T2.RoleDescr, T2.AppID AS RoleAppID, T3.ActionDescr, T3.AppID AS ActionAppID FROM (Torlafen_UserRight T1 INNER JOIN Torlafen_Role T2 ON T1.RoleID=T2.RoleID) INNER JOIN Torlafen_Action T3 ON T1.ActionID=T3.ActionID"

End Class

''' <summary>
''' Add, Insert and Item are typed to UserRight, while AddArray bypasses the CollectionBase hooks by
''' writing to InnerList.
''' </summary>
<Serializable()> _
 Public Class UserRightCollection
  Inherits System.Collections.CollectionBase

  Public Sub New()
  End Sub

  Default Public ReadOnly Property Item(ByVal index As Integer) As UserRight
    Get
      Return CType(Me.List(index), UserRight)
    End Get
  End Property

  Public Sub Add(ByVal item As UserRight)
    Me.List.Add(item)
  End Sub

  Public Sub Insert(ByVal index As Integer, ByVal item As UserRight)
    Me.List.Insert(index, item)
  End Sub

  Public Function ToArray() As UserRight()
    ' The returned array is new, but its elements are the same UserRight instances, so changing
    ' one through the array also changes it in the collection.
    Dim aRoleRightArray As UserRight() = New UserRight(Me.Count - 1) {}
    Dim i As Integer
    For i = 0 To Me.Count - 1
      aRoleRightArray(i) = Me.Item(i)
    Next
    Return aRoleRightArray
  End Function

  ''' <summary>
  ''' A Nothing array throws ArgumentNullException, and an empty array adds nothing.
  ''' </summary>
  Public Sub AddArray(ByVal objects As UserRight())
    Me.InnerList.AddRange(objects)
  End Sub

End Class

''' <summary>
''' One user-role link, with the role's description and AppID, the application's name and the user's
''' full name taken from the joins. AppID comes from the role row, not from Torlafen_UserRole.
''' </summary>
<Serializable()> _
Public Class UserRole
  Implements SelroTo.Interfaces.IUserRole

  Private _UserID As Object
  Private _RoleID As Object
  Private _AppName As Object
  Private _UserFullName As Object
  Private _RoleDescr As Object
  Private _AppID As Object

  Public ReadOnly Property UserID_IsNull() As Boolean Implements IUserRole.UserID_IsNull
    Get
      Return (_UserID Is Nothing)
    End Get
  End Property

  Public Property UserID() As Object Implements SelroTo.Interfaces.IUserRole.UserID
    Get
      If _UserID Is Nothing Then Return Nothing
      Return CLng(_UserID)
    End Get
    Set(ByVal Value As Object)
      _UserID = Value
    End Set
  End Property

  Public ReadOnly Property RoleID_IsNull() As Boolean Implements IUserRole.RoleID_IsNull
    Get
      Return (_RoleID Is Nothing)
    End Get
  End Property

  Public Property RoleID() As Object Implements SelroTo.Interfaces.IUserRole.RoleID
    Get
      If _RoleID Is Nothing Then Return Nothing
      Return CLng(_RoleID)
    End Get
    Set(ByVal Value As Object)
      _RoleID = Value
    End Set
  End Property

  Public ReadOnly Property RoleDescr_IsNull() As Boolean Implements IUserRole.RoleDescr_IsNull
    Get
      Return (_RoleDescr Is Nothing)
    End Get
  End Property

  Public Property RoleDescr() As Object Implements SelroTo.Interfaces.IUserRole.RoleDescr
    Get
      If _RoleDescr Is Nothing Then Return Nothing
      Return CStr(_RoleDescr)
    End Get
    Set(ByVal Value As Object)
      _RoleDescr = Value
    End Set
  End Property

  Public ReadOnly Property AppID_IsNull() As Boolean Implements IUserRole.AppID_IsNull
    Get
      Return (_AppID Is Nothing)
    End Get
  End Property

  Public Property AppID() As Object Implements SelroTo.Interfaces.IUserRole.AppID
    Get
      If _AppID Is Nothing Then Return Nothing
      Return CLng(_AppID)
    End Get
    Set(ByVal Value As Object)
      _AppID = Value
    End Set
  End Property

  Public ReadOnly Property UserFullName_IsNull() As Boolean Implements IUserRole.UserFullName_IsNull
    Get
      Return (_UserFullName Is Nothing)
    End Get
  End Property

  Public Property UserFullName() As Object Implements SelroTo.Interfaces.IUserRole.UserFullName
    Get
      If _UserFullName Is Nothing Then Return Nothing
      Return CStr(_UserFullName)
    End Get
    Set(ByVal Value As Object)
      _UserFullName = Value
    End Set
  End Property

  Public ReadOnly Property AppName_IsNull() As Boolean Implements IUserRole.AppName_IsNull
    Get
      Return (_AppName Is Nothing)
    End Get
  End Property

  Public Property AppName() As Object Implements SelroTo.Interfaces.IUserRole.AppName
    Get
      If _AppName Is Nothing Then Return Nothing
      Return CStr(_AppName)
    End Get
    Set(ByVal Value As Object)
      _AppName = Value
    End Set
  End Property

  Public Sub New()
    Me.UserID = Nothing
    Me.RoleID = Nothing
    Me.RoleDescr = Nothing
    Me.AppID = Nothing
    Me.AppName = Nothing
    Me.UserFullName = Nothing
  End Sub

  ''' <summary>
  ''' Fragment without SELECT. The three INNER JOINs keep a link only when its role, that role's
  ''' application and the user all exist, so unmatched rows in Torlafen_UserRole are left out.
  ''' Columns come back as UserID, RoleID, RoleDescr, AppID, AppName, UserFullName.
  ''' </summary>
  Public Shared SelectStatement As String = "T1.UserID, T1.RoleID, T2.RoleDescr, T2.AppID, T3.AppName, T4.UserFullName FROM ((Torlafen_UserRole T1 INNER JOIN Torlafen_Role T2 ON T1.RoleID=T2.RoleID) INNER JOIN Torlafen_App T3 ON T2.AppID=T3.AppID) INNER JOIN Torlafen_User T4 ON T1.UserID=T4.UserID"

End Class

''' <summary>
''' Typed wrapper over CollectionBase for UserRole, with the same Item, Add, Insert, ToArray and
''' AddArray behaviour as UserRightCollection.
''' </summary>
<Serializable()> _
 Public Class UserRoleCollection
  Inherits System.Collections.CollectionBase

  Public Sub New()
  End Sub

  Default Public ReadOnly Property Item(ByVal index As Integer) As UserRole
    Get
      Return CType(Me.List(index), UserRole)
    End Get
  End Property

  Public Sub Add(ByVal item As UserRole)
    Me.List.Add(item)
  End Sub

  Public Sub Insert(ByVal index As Integer, ByVal item As UserRole)
    Me.List.Insert(index, item)
  End Sub

  Public Function ToArray() As UserRole()
    Dim aRoleRightArray As UserRole() = New UserRole(Me.Count - 1) {}
    Dim i As Integer
    For i = 0 To Me.Count - 1
      aRoleRightArray(i) = Me.Item(i)
    Next
    Return aRoleRightArray
  End Function

  ''' <summary>
  ''' Appends in array order without the CollectionBase hooks, and a Nothing array throws
  ''' ArgumentNullException.
  ''' </summary>
  Public Sub AddArray(ByVal objects As UserRole())
    Me.InnerList.AddRange(objects)
  End Sub

End Class
