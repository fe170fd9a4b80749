' Represents one row of the table named by Tables_Var.Torlafen_WT_Name, with an ID, a description
' and a title, each stored as Object and converted on read, plus a typed collection. Only the ID
' and description have _IsNull properties. For WT_Title, callers compare the property itself with
' Nothing.
Imports SelroTo.Interfaces

Public Class WT_Name
  Implements SelroTo.Interfaces.IWT_Name
  ''' <summary>
  ''' Built once from Tables_Var. With the current values it reads "T1.WT_NameID, T1.WT_NameDescr,
  ''' T1.WT_Title FROM Torlafen_WT_Name T1", with no SELECT keyword.
  ''' </summary>
  Public Shared SelectStatement As String = "T1." & Tables_Var.WT_NameID & ", T1." & Tables_Var.WT_NameDescr & ", T1." & Tables_Var.WT_Title & " FROM " & Tables_Var.Torlafen_WT_Name & " T1"

  Private _WT_NameDescr As Object
  Public Property WT_NameDescr() As Object Implements SelroTo.Interfaces.IWT_Name.WT_NameDescr
    Get
      If _WT_NameDescr Is Nothing Then Return Nothing
      Return CStr(_WT_NameDescr)
    End Get
    Set(ByVal Value As Object)
      _WT_NameDescr = Value
    End Set
  End Property

  Private _WT_NameID As Object
  Public Property WT_NameID() As Object Implements SelroTo.Interfaces.IWT_Name.WT_NameID
    Get
      If _WT_NameID Is Nothing Then Return Nothing
      ' CLng applies to whatever was stored, so a non-numeric string set earlier throws
      ' InvalidCastException here rather than at assignment.
      Return CLng(_WT_NameID)
    End Get
    Set(ByVal Value As Object)
      _WT_NameID = Value
    End Set
  End Property

  Public ReadOnly Property WT_NameID_IsNull() As Boolean Implements SelroTo.Interfaces.IWT_Name.WT_NameID_IsNull
    Get
      Return (_WT_NameID Is Nothing)
    End Get
  End Property

  ReadOnly Property WT_NameDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IWT_Name.WT_NameDescr_IsNull
    Get
      Return (_WT_NameDescr Is Nothing)
    End Get
  End Property


  Private f_WT_Title As Object
  Public Property WT_Title() As Object Implements SelroTo.Interfaces.IWT_Name.WT_Title
    Get
      If f_WT_Title Is Nothing Then Return Nothing
      Return CStr(f_WT_Title)
    End Get
    Set(ByVal Value As Object)
      f_WT_Title = Value
    End Set
  End Property

  ''' <summary>
  ''' The shared SelectStatement is built before the first instance, so construction never changes
  ''' it. These assignments leave all three fields unset.
  ''' </summary>
  Public Sub New()
    Me.WT_NameID = Nothing
    Me.WT_NameDescr = Nothing
    Me.WT_Title = Nothing
  End Sub


End Class

<Serializable()> _
Public Class WT_NameCollection
  Inherits System.Collections.CollectionBase

  Public Sub New()

  End Sub

  Default Public ReadOnly Property Item(ByVal index As Integer) As WT_Name
    Get
      Return CType(Me.List(index), WT_Name)
    End Get
  End Property

  Public Sub Add(ByVal item As WT_Name)
    Me.List.Add(item)
  End Sub

  Public Sub Insert(ByVal index As Integer, ByVal item As WT_Name)
    Me.List.Insert(index, item)
  End Sub

  Public Function ToArray() As WT_Name()
    ' Produces a fresh array holding the same WT_Name references in list order. An empty
    ' collection gives an empty array.
    Dim aWT_NameArray As WT_Name() = New WT_Name(Me.Count - 1) {}
    Dim i As Integer
    For i = 0 To Me.Count - 1
      aWT_NameArray(i) = Me.Item(i)
    Next
    Return aWT_NameArray
  End Function

End Class
