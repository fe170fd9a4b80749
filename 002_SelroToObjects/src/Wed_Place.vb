' Represents one row of the table named by Tables_Var.Torlafen_Wed_Place: an ID and a description
' stored as Object and converted to Long and String on read, together with a typed collection. The
' shared query fragment is composed from Tables_Var, so the table and column names are kept in one
' class.
Imports SelroTo.Interfaces


<Serializable()> _
Public Class Wed_Place
  Implements SelroTo.Interfaces.IWed_Place

  ''' <summary>
  ''' Both fields start as Nothing, which the _IsNull properties report as True.
  ''' </summary>
  Private _W_PlaceDescr As Object
  Private _W_PlaceID As Object

  ''' <summary>
  ''' Built once from Tables_Var. With the current values it reads "T1.W_PlaceID, T1.W_PlaceDescr
  ''' FROM Torlafen_Wed_Place T1"; later changes to Tables_Var do not alter it.
  ''' </summary>
  Public Shared SelectStatement As String = "T1." & Tables_Var.W_PlaceID & ", T1." & Tables_Var.W_PlaceDescr & " FROM " & Tables_Var.Torlafen_Wed_Place & " T1"



  Public Property W_PlaceDescr() As Object Implements SelroTo.Interfaces.IWed_Place.W_PlaceDescr
    Get
      If _W_PlaceDescr Is Nothing Then Return Nothing
      Return CStr(_W_PlaceDescr)
    End Get
    Set(ByVal Value As Object)
      _W_PlaceDescr = Value
    End Set
  End Property

  Public ReadOnly Property W_PlaceDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IWed_Place.W_PlaceDescr_IsNull
    Get
      Return (_W_PlaceDescr Is Nothing)
    End Get
  End Property

  Public Property W_PlaceID() As Object Implements SelroTo.Interfaces.IWed_Place.W_PlaceID
    Get
      If _W_PlaceID Is Nothing Then Return Nothing
      ' CLng rounds halves to the even number, so a stored 7.5 reads as 8 and 6.5 as 6.
      Return CLng(_W_PlaceID)
    End Get
    Set(ByVal Value As Object)
      _W_PlaceID = Value
    End Set
  End Property

  Public ReadOnly Property W_PlaceID_IsNull() As Boolean Implements SelroTo.Interfaces.IWed_Place.W_PlaceID_IsNull
    Get
      Return (_W_PlaceID Is Nothing)
    End Get
  End Property

  Public Sub New()
    Me.W_PlaceID = Nothing
    Me.W_PlaceDescr = Nothing
  End Sub

End Class


''' <summary>
''' Only Add and Insert put items in, and both are typed to Wed_Place, so the cast in Item holds.
''' </summary>
<Serializable()> _
Public Class Wed_PlaceCollection
  Inherits System.Collections.CollectionBase

  Public Sub New()
  End Sub

  Default Public ReadOnly Property Item(ByVal index As Integer) As Wed_Place
    Get
      Return CType(Me.List(index), Wed_Place)
    End Get
  End Property

  Public Sub Add(ByVal item As Wed_Place)
    Me.List.Add(item)
  End Sub

  Public Sub Insert(ByVal index As Integer, ByVal item As Wed_Place)
    Me.List.Insert(index, item)
  End Sub

  Public Function ToArray() As Wed_Place()
    ' Upper bound is Count - 1: with 2 items the array has indices 0 and 1, and with none it is
    ' empty.
    Dim a_Wed_Place_Array As Wed_Place() = New Wed_Place(Me.Count - 1) {}
    Dim i As Integer
    For i = 0 To Me.Count - 1
      a_Wed_Place_Array(i) = Me.Item(i)
    Next
    Return a_Wed_Place_Array
  End Function


End Class
