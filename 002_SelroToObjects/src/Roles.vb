' Defines row objects for roles, surnames and generic two-column lookup tables, each with a typed
' collection, plus Tables_Var, a set of shared strings naming tables and columns. Every row object
' stores its values as untyped Object and converts them only when a property is read, so Nothing
' marks an unset column and the matching _IsNull property reports it. Callers build a query by
' putting SELECT in front of a class's SelectStatement fragment, set values through the property
' setters, and gather objects with Add or AddArray. ToArray then copies them out in insertion
' order.
Imports SelroTo.Interfaces

''' <summary>
''' One row of the Role fragment: role ID and description plus the AppID and AppName reached through
''' the join. Setters accept any Object without checking and conversion happens in the getters, so a
''' value that CLng or CStr cannot convert, such as DBNull.Value or a non-numeric string, is stored
''' without error. It throws InvalidCastException only when read, and the matching _IsNull still
''' reports False for it.
''' </summary>
<Serializable()> _
Public Class Role
  Implements SelroTo.Interfaces.IRole

  Private _RoleID As Object
  Private _RoleDescr As Object
  Private _AppID As Object
  Private _AppName As Object

  Public ReadOnly Property RoleID_IsNull() As Boolean Implements IRole.RoleID_IsNull
    Get
      Return (_RoleID Is Nothing)
    End Get
  End Property

  Public Property RoleID() As Object Implements SelroTo.Interfaces.IRole.RoleID
    Get
      If _RoleID Is Nothing Then Return Nothing
      ' CLng rounds a fractional value to the nearest whole number, with halves going to the even
      ' one, so a stored 2.5 reads as 2 and 3.5 as 4. A string such as "42" is parsed to 42.
      Return CLng(_RoleID)
    End Get
    Set(ByVal Value As Object)
      _RoleID = Value
    End Set
  End Property

  Public ReadOnly Property RoleDescr_IsNull() As Boolean Implements IRole.RoleDescr_IsNull
    Get
      Return (_RoleDescr Is Nothing)
    End Get
  End Property

  Public Property RoleDescr() As Object Implements SelroTo.Interfaces.IRole.RoleDescr
    Get
      If _RoleDescr Is Nothing Then Return Nothing
      Return CStr(_RoleDescr)
    End Get
    Set(ByVal Value As Object)
      _RoleDescr = Value
    End Set
  End Property

  Public ReadOnly Property AppID_IsNull() As Boolean Implements IRole.AppID_IsNull
    Get
      Return (_AppID Is Nothing)
    End Get
  End Property

  Public Property AppID() As Object Implements SelroTo.Interfaces.IRole.AppID
    Get
      If _AppID Is Nothing Then Return Nothing
      Return CLng(_AppID)
    End Get
    Set(ByVal Value As Object)
      _AppID = Value
    End Set
  End Property

  Public ReadOnly Property AppName_IsNull() As Boolean Implements IRole.AppName_IsNull
    Get
      Return (_AppName Is Nothing)
    End Get
  End Property

  Public Property AppName() As Object Implements SelroTo.Interfaces.IRole.AppName
    Get
      If _AppName Is Nothing Then Return Nothing
      Return CStr(_AppName)
    End Get
    Set(ByVal Value As Object)
      _AppName = Value
    End Set
  End Property

  ''' <summary>
  ''' Clears all four fields through the setters, so every _IsNull reports True until a value is
  ''' assigned.
  ''' </summary>
  Public Sub New()
    Me.RoleID = Nothing
    Me.RoleDescr = Nothing
    Me.AppID = Nothing
    Me.AppName = Nothing
  End Sub

  ''' <summary>
  ''' This is a fragment without the SELECT keyword; callers prepend it and may append a WHERE
  ''' clause. The INNER JOIN drops any role whose AppID has no Torlafen_App row.
  ''' </summary>
  Public Shared SelectStatement As String = "T1.RoleID, T1.RoleDescr, T1.AppID, T2.AppName FROM Torlafen_Role T1 INNER JOIN Torlafen_App T2 ON T1.AppID=T2.AppID"

End Class


''' <summary>
''' Typed wrapper over CollectionBase. Add and Insert accept only Role, so Item can cast each entry
''' back as long as nothing else reaches the inner list.
''' </summary>
<Serializable()> _
 Public Class RoleCollection
  Inherits System.Collections.CollectionBase

  Public Sub New()
  End Sub

  ''' <summary>
  ''' An index below 0, or at or past Count, throws ArgumentOutOfRangeException.
  ''' </summary>
  Default Public ReadOnly Property Item(ByVal index As Integer) As Role
    Get
      Return CType(Me.List(index), Role)
    End Get
  End Property

  Public Sub Add(ByVal item As Role)
    Me.List.Add(item)
  End Sub

  Public Sub Insert(ByVal index As Integer, ByVal item As Role)
    Me.List.Insert(index, item)
  End Sub

  Public Function ToArray() As Role()
    ' Count - 1 is the upper bound, not the length: with 3 items this allocates indices 0 to 2.
    ' With 0 items, New Role(-1) {} gives an empty array and the loop below does not run.
    Dim aRoleArray As Role() = New Role(Me.Count - 1) {}
    Dim i As Integer
    For i = 0 To Me.Count - 1
      aRoleArray(i) = Me.Item(i)
    Next
    Return aRoleArray
  End Function

  ''' <summary>
  ''' Writes straight to InnerList, so the CollectionBase insert hooks are skipped. The elements
  ''' follow any existing items in array order, Nothing elements are added as they are, and a
  ''' Nothing array throws ArgumentNullException.
  ''' </summary>
  Public Sub AddArray(ByVal objects As Role())
    Me.InnerList.AddRange(objects)
  End Sub

End Class

''' <summary>
''' One row from Torlafen_M_Surname, following the same store-as-Object, convert-on-read pattern as
''' Role.
''' </summary>
<Serializable()> _
Public Class Surnames
  Implements SelroTo.Interfaces.ISurnames

  Private _SurnameID As Object
  Private _SurnameDescr As Object

  Public ReadOnly Property SurnameID_IsNull() As Boolean Implements ISurnames.SurnameID_IsNull
    Get
      Return (_SurnameID Is Nothing)
    End Get
  End Property

  Public Property SurnameID() As Object Implements SelroTo.Interfaces.ISurnames.SurnameID
    Get
      If _SurnameID Is Nothing Then Return Nothing
      Return CLng(_SurnameID)
    End Get
    Set(ByVal Value As Object)
      _SurnameID = Value
    End Set
  End Property

  Public ReadOnly Property SurnameDescr_IsNull() As Boolean Implements ISurnames.SurnameDescr_IsNull
    Get
      Return (_SurnameDescr Is Nothing)
    End Get
  End Property

  Public Property SurnameDescr() As Object Implements SelroTo.Interfaces.ISurnames.SurnameDescr
    Get
      If _SurnameDescr Is Nothing Then Return Nothing
      Return CStr(_SurnameDescr)
    End Get
    Set(ByVal Value As Object)
      _SurnameDescr = Value
    End Set
  End Property

  Public Sub New()
    Me.SurnameID = Nothing
    Me.SurnameDescr = Nothing
  End Sub

  ''' <summary>
  ''' Fragment without SELECT over a single table with no join, so it returns every surname row
  ''' unless the caller appends a WHERE clause.
  ''' </summary>
  Public Shared SelectStatement As String = "T1.SurnameID, T1.SurnameDescr FROM Torlafen_M_Surname T1"

End Class

''' <summary>
''' Same typed wrapper as RoleCollection but without AddArray, so items enter only one at a time
''' through Add or Insert.
''' </summary>
<Serializable()> _
 Public Class SurnameCollection
  Inherits System.Collections.CollectionBase

  Public Sub New()
  End Sub

  Default Public ReadOnly Property Item(ByVal index As Integer) As Surnames
    Get
      Return CType(Me.List(index), Surnames)
    End Get
  End Property

  Public Sub Add(ByVal item As Surnames)
    Me.List.Add(item)
  End Sub

  Public Sub Insert(ByVal index As Integer, ByVal item As Surnames)
    Me.List.Insert(index, item)
  End Sub

  Public Function ToArray() As Surnames()
    Dim aSurnameArray As Surnames() = New Surnames(Me.Count - 1) {}
    Dim i As Integer
    For i = 0 To Me.Count - 1
      aSurnameArray(i) = Me.Item(i)
    Next
    Return aSurnameArray
  End Function


End Class

''' <summary>
''' ID and description pair with no _IsNull properties, so callers test T_ID and T_Descr against
''' Nothing directly. Table_Name starts empty and Length at 2, and neither affects the properties
''' below.
''' </summary>
<Serializable()> _
 Public Class Table_TwoFields
  Implements SelroTo.Interfaces.ITable_TwoFields

  Public Length As Integer = 2

  Public Table_Name As String = ""

  Private f_T_Descr As Object
  Private f_T_ID As Object

  Public Property T_Descr() As Object Implements SelroTo.Interfaces.ITable_TwoFields.T_Descr
    Get
      If f_T_Descr Is Nothing Then Return Nothing
      Return CStr(f_T_Descr)
    End Get
    Set(ByVal value As Object)
      f_T_Descr = value
    End Set
  End Property

  Public Property T_ID() As Object Implements SelroTo.Interfaces.ITable_TwoFields.T_ID
    Get
      ' Unlike the other ID getters, this converts to Integer and swallows any conversion failure.
      ' A stored "abc", or 3000000000 (above Int32.MaxValue), reads as Nothing exactly like an
      ' unset value, so callers cannot tell the two apart.
      Try
        If f_T_ID Is Nothing Then Return Nothing
        Return CInt(f_T_ID)
      Catch ex As Exception
        Return Nothing
      End Try
    End Get
    Set(ByVal value As Object)
      f_T_ID = value
    End Set
  End Property

  Public Sub New()
    T_Descr = Nothing
    T_ID = Nothing
  End Sub


End Class

<Serializable()> _
Public Class Table_TwoFieldsCollection
  Inherits System.Collections.CollectionBase

  Public Sub New()
  End Sub

  Default Public ReadOnly Property Item(ByVal index As Integer) As Table_TwoFields
    Get
      Return CType(Me.List(index), Table_TwoFields)
    End Get
  End Property

  Public Sub Add(ByVal item As Table_TwoFields)
    Me.List.Add(item)
  End Sub

  Public Sub Insert(ByVal index As Integer, ByVal item As Table_TwoFields)
    Me.List.Insert(index, item)
  End Sub

  Public Function ToArray() As Table_TwoFields()
    Dim aTable_TwoFieldsArray As Table_TwoFields() = New Table_TwoFields(Me.Count - 1) {}
    Dim i As Integer
    For i = 0 To Me.Count - 1
      aTable_TwoFieldsArray(i) = Me.Item(i)
    Next
    Return aTable_TwoFieldsArray
  End Function
End Class

''' <summary>
''' Shared table and column names used to compose the SelectStatement fragments of other classes.
''' These are ordinary mutable fields, but each fragment copies the values when its own class
''' initializes, so a name changed here afterwards does not alter a fragment already built. Some
''' field names differ from their values (ListYpikoot holds "DimListIthag"), so match database names
''' by value.
''' </summary>
Public Class Tables_Var


  '^^^s the table SelroTo
  Public Shared ListOta As String = "SelroTo"
  '^^^s the table Torlafen_DD
  Public Shared ListDD As String = "Torlafen_DD"
  '^^^s the table Torlafen_Nomos
  Public Shared ListNomos As String = "Torlafen_Nomos"

  ' Thriskeumata
  Public Shared ListThrisk As String = "ListThrisk"
  Public Shared ThriskID As String = "ThriskID"
  Public Shared ThriskDescr As String = "ThriskDescr"

  ' Jobs
  Public Shared ListJobs As String = "ListJobs"
  Public Shared JobID As String = "JobID"
  Public Shared JobDescr As String = "JobDescr"

  ' Ypikooba
  Public Shared ListYpikoot As String = "DimListIthag"
  Public Shared YpikID As String = "IthagID"
  Public Shared YpikDescr As String = "IthagDescr"

  ' Nomarxia
  Public Shared ListNomarxia As String = "Torlafen_Nomarxia"
  Public Shared NomarxID As String = "NomarxID"
  Public Shared NomarxDescr As String = "NomarxDescr"

  ' WT NAME
  Public Shared Torlafen_WT_Name As String = "Torlafen_WT_Name"
  Public Shared WT_NameID As String = "WT_NameID"
  Public Shared WT_NameDescr As String = "WT_NameDescr"
  Public Shared WT_Title As String = "WT_Title"

  ' W Place
  Public Shared Torlafen_Wed_Place As String = "Torlafen_Wed_Place"
  Public Shared W_PlaceID As String = "W_PlaceID"
  Public Shared W_PlaceDescr As String = "W_PlaceDescr"

End Class
