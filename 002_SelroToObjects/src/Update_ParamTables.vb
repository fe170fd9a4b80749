' Carries one SQL statement text and a flag for whether it was executed, with a typed collection
' to batch several. Both values are stored untyped: SQLStatement reads back through CStr and
' Executed through CBool, and each returns Nothing while unset.
Imports SelroTo.Interfaces

<Serializable()> _
Public Class Update_ParamTables
  Implements SelroTo.Interfaces.IUpdate_ParamTables

  Private f_SQLStatement As Object
  Private f_Executed As Object

  Public Property Executed() As Object Implements SelroTo.Interfaces.IUpdate_ParamTables.Executed
    Get
      If f_Executed Is Nothing Then Return Nothing
      ' CBool reads 0 as False and any other number as True. The strings "True" and "False"
      ' convert, while text such as "yes" throws InvalidCastException here on read, not when it
      ' was set.
      Return CBool(f_Executed)
    End Get
    Set(ByVal Value As Object)
      f_Executed = Value
    End Set
  End Property

  Public Property SQLStatement() As Object Implements SelroTo.Interfaces.IUpdate_ParamTables.SQLStatement
    Get
      If f_SQLStatement Is Nothing Then Return Nothing
      Return CStr(f_SQLStatement)
    End Get
    Set(ByVal Value As Object)
      f_SQLStatement = Value
    End Set
  End Property

  Public Sub New()

    Executed = Nothing
    SQLStatement = Nothing

  End Sub


End Class


<Serializable()> _
Public Class Update_ParamTablesCollection
  Inherits System.Collections.CollectionBase

  Public Sub New()
  End Sub

  Default Public ReadOnly Property Item(ByVal index As Integer) As Update_ParamTables
    Get
      Return CType(Me.List(index), Update_ParamTables)
    End Get
  End Property

  Public Sub Add(ByVal item As Update_ParamTables)
    Me.List.Add(item)
  End Sub

  Public Sub Insert(ByVal index As Integer, ByVal item As Update_ParamTables)
    Me.List.Insert(index, item)
  End Sub

  Public Function ToArray() As Update_ParamTables()
    Dim aUpdate_ParamTablesArray As Update_ParamTables() = New Update_ParamTables(Me.Count - 1) {}
    Dim i As Integer
    For i = 0 To Me.Count - 1
      aUpdate_ParamTablesArray(i) = Me.Item(i)
    Next
    Return aUpdate_ParamTablesArray
  End Function

End Class
