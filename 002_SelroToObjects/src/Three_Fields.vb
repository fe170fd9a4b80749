' Holds one row of the table named by Tables_Var.ListThrisk as an ID and a description, stored
' untyped and converted to Long or String on read, plus a typed collection for gathering rows. The
' query fragment is composed from Tables_Var names, so the column and table names live in one
' class.
Imports SelroTo.Interfaces

<Serializable()> _
Public Class Thriskeuma
  Implements SelroTo.Interfaces.IThriskeuma

  Private _ThriskID As Object
  Private _ThriskDescr As Object

  Public ReadOnly Property ThriskID_IsNull() As Boolean Implements IThriskeuma.ThriskID_IsNull
    Get
      Return (_ThriskID Is Nothing)
    End Get
  End Property

  Public Property ThriskID() As Object Implements SelroTo.Interfaces.IThriskeuma.ThriskID
    Get
      If _ThriskID Is Nothing Then Return Nothing
      Return CLng(_ThriskID)
    End Get
    Set(ByVal Value As Object)
      _ThriskID = Value
    End Set
  End Property

  Public ReadOnly Property ThriskDescr_IsNull() As Boolean Implements IThriskeuma.ThriskDescr_IsNull
    Get
      Return (_ThriskDescr Is Nothing)
    End Get
  End Property

  Public Property ThriskDescr() As Object Implements SelroTo.Interfaces.IThriskeuma.ThriskDescr
    Get
      If _ThriskDescr Is Nothing Then Return Nothing
      Return CStr(_ThriskDescr)
    End Get
    Set(ByVal Value As Object)
      _ThriskDescr = Value
    End Set
  End Property

  Public Sub New()
    Me.ThriskID = Nothing
    Me.ThriskDescr = Nothing
  End Sub

  ''' <summary>
  ''' Evaluated once when Thriskeuma first initializes. With the current Tables_Var values it reads
  ''' "T1.ThriskID, T1.ThriskDescr FROM ListThrisk T1", without SELECT.
  ''' </summary>
  Public Shared SelectStatement As String = "T1." & Tables_Var.ThriskID & ", T1." & Tables_Var.ThriskDescr & " FROM " & Tables_Var.ListThrisk & " T1"

End Class


<Serializable()> _
Public Class ThriskeumaCollection
  Inherits System.Collections.CollectionBase

  Public Sub New()
  End Sub

  Default Public ReadOnly Property Item(ByVal index As Integer) As Thriskeuma
    Get
      Return CType(Me.List(index), Thriskeuma)
    End Get
  End Property

  Public Sub Add(ByVal item As Thriskeuma)
    Me.List.Add(item)
  End Sub

  Public Sub Insert(ByVal index As Integer, ByVal item As Thriskeuma)
    Me.List.Insert(index, item)
  End Sub

  Public Function ToArray() As Thriskeuma()
    ' With no items, Count - 1 is -1, which yields an empty array rather than an error.
    Dim aThriskeumaArray As Thriskeuma() = New Thriskeuma(Me.Count - 1) {}
    Dim i As Integer
    For i = 0 To Me.Count - 1
      aThriskeumaArray(i) = Me.Item(i)
    Next
    Return aThriskeumaArray
  End Function


End Class
