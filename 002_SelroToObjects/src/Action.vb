' Holds one row of the action table joined to its application, plus a typed list of such rows.
' Each column is kept as an untyped Object where Nothing means no value. The matching _IsNull
' property tests for that, and the getter converts the stored value to Long, String or Date only
' when read. Setters store whatever they are given, so a value that cannot convert fails when
' read, not when assigned. SelectStatement starts at the column list with no SELECT keyword and
' inner-joins the application table, so only actions with a matching AppID come back.
Imports System

<Serializable()> _
Public Class Action
    Implements SelroTo.Interfaces.IAction
#Region " Privates "
    Private _ActionID As Object
    Private _ActionDescr As Object
    Private _AppID As Object
    Private _ActionDateIn As Object
    Private _AppName As Object
#End Region
#Region " Public Functions "
    Public ReadOnly Property ActionID_IsNull() As Boolean Implements Interfaces.IAction.ActionID_IsNull
        Get
            Return _ActionID Is Nothing
        End Get
    End Property
    Public Property ActionID() As Object Implements Interfaces.IAction.ActionID
        Get
            If ActionID_IsNull Then Return Nothing
            ' CLng converts on every read, so a stored "42" returns 42 and a stored 2.5 rounds to
            ' 2. A value such as DBNull.Value or "abc" throws InvalidCastException here rather
            ' than in the setter.
            Return CLng(_ActionID)
        End Get
        Set(ByVal Value As Object)
            _ActionID = Value
        End Set
    End Property
    Public ReadOnly Property ActionDescr_IsNull() As Boolean Implements Interfaces.IAction.ActionDescr_IsNull
        Get
            Return _ActionDescr Is Nothing
        End Get
    End Property
    Public Property ActionDescr() As Object Implements Interfaces.IAction.ActionDescr
        Get
            If ActionDescr_IsNull Then Return Nothing
            Return CStr(_ActionDescr)
        End Get
        Set(ByVal Value As Object)
            _ActionDescr = Value
        End Set
    End Property
    Public ReadOnly Property AppID_IsNull() As Boolean Implements Interfaces.IAction.AppID_IsNull
        Get
            Return _AppID Is Nothing
        End Get
    End Property
    Public Property AppID() As Object Implements Interfaces.IAction.AppID
        Get
            If AppID_IsNull Then Return Nothing
            Return CLng(_AppID)
        End Get
        Set(ByVal Value As Object)
            _AppID = Value
        End Set
    End Property
    Public ReadOnly Property ActionDateIn_IsNull() As Boolean Implements Interfaces.IAction.ActionDateIn_IsNull
        Get
            Return _ActionDateIn Is Nothing
        End Get
    End Property
    Public Property ActionDateIn() As Object Implements Interfaces.IAction.ActionDateIn
        Get
            If ActionDateIn_IsNull Then Return Nothing
            Return CDate(_ActionDateIn)
        End Get
        Set(ByVal Value As Object)
            _ActionDateIn = Value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' It matches the T2.AppName column of SelectStatement.
    ''' </summary>
    Public ReadOnly Property AppNAme_IsNull() As Boolean Implements SelroTo.Interfaces.IAction.AppNAme_IsNull
        Get
            Return _AppName Is Nothing
        End Get
    End Property
    Public Property AppName() As Object Implements SelroTo.Interfaces.IAction.AppName
        Get
            If AppNAme_IsNull Then Return Nothing
            Return CStr(_AppName)
        End Get
        Set(ByVal Value As Object)
            _AppName = Value
        End Set
    End Property
#Region " New "
    ''' <summary>
    ''' Sets each column to Nothing through its setter, so a new object reports every _IsNull
    ''' property as True until values are assigned.
    ''' </summary>
    Sub New()
        ActionID = Nothing
        ActionDescr = Nothing
        AppID = Nothing
        ActionDateIn = Nothing
        AppName = Nothing
    End Sub
#End Region

    ' This is used when selectiog values from DB
    Public Shared SelectStatement As String = "T1.ActionID, T1.ActionDescr, " & _
                        "T1.AppID, T1.ActionDateIn, " & _
                        "T2.AppName" & _
                        " FROM Torlafen_Action T1" & _
                        " INNER JOIN Torlafen_App T2" & _
                        " ON T1.AppID=T2.AppID"

End Class
<Serializable()> _
Public Class ActionCollection
    Inherits System.Collections.CollectionBase

#Region "Methods"

    Default Public ReadOnly Property Item(ByVal index As Integer) As Action
        Get
            ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the base list.
            Return CType(List(index), Action)
        End Get
    End Property

    Public Sub Add(ByVal item As Action)
        List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As Action)
        List.Insert(index, item)
    End Sub

    Public Function ToArray() As Action()
        ' The upper bound is Count-1, so three items fill indices 0 to 2, and an empty collection
        ' gives bound -1, which is a zero-length array.
        Dim objects(Count - 1) As Action
        Dim index As Integer

        For index = 0 To Count - 1
            objects(index) = Item(index)
        Next

        Return objects
    End Function

    Public Sub AddArray(ByVal objects() As Action)
        ' AddRange appends in array order straight onto InnerList. This skips the base validation
        ' that makes Add(Nothing) throw, so Nothing elements are kept, and a Nothing array raises
        ' ArgumentNullException.
        InnerList.AddRange(objects)
    End Sub

#End Region

End Class
