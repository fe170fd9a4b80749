Imports System
Imports System.Collections

Imports SelroTo.Interfaces

''' <summary>
''' Each column is kept in an Object field where Nothing stands for a database null. Setters store
''' whatever they are given, and the typed conversion happens only when a getter reads the value, so
''' a value of the wrong kind fails on read, not on assignment.
''' </summary>
<Serializable()> _
Public Class DefaultValue
    Implements SelroTo.Interfaces.IDefaultValue

    ''' <summary>
    ''' The join on Torlafen_App is INNER, so a default whose AppID has no row in Torlafen_App is never
    ''' returned. AppName comes from that joined row, not from Torlafen_DefaultValues.
    ''' </summary>
    Public Shared SelectStatement As String = "T1.DefValID, T1.AppID, T1.DefValueName, T1.DefValue, T2.AppName FROM Torlafen_DefaultValues T1 INNER JOIN Torlafen_App T2 ON T1.AppID = T2.AppID"


    ''' <summary>
    ''' Nothing marks a null column here. DBNull.Value is not Nothing, so a loader must store
    ''' Nothing for a null, or the getter's CType to Long will throw InvalidCastException.
    ''' </summary>
    Private _DefValID As Object
    Public ReadOnly Property DefValID_IsNull() As Boolean Implements SelroTo.Interfaces.IDefaultValue.DefValID_IsNull
        Get
            Return Me._DefValID Is Nothing
        End Get
    End Property
    Public Property DefValID As Object Implements SelroTo.Interfaces.IDefaultValue.DefValID
        Get
            ' Checking IsNull first keeps CType away from Nothing, which would otherwise convert
            ' to 0 and hide the null.
            If Me.DefValID_IsNull Then
                Return Nothing
            Else
                ' CType converts rather than only unboxing, so a stored Integer 5 and the string
                ' "5" both come back as Long 5. The result is boxed again because the property
                ' type is Object, and a non-numeric string throws here.
                Return CType(Me._DefValID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._DefValID = Value
        End Set
    End Property

    Private _AppID As Object
    Public ReadOnly Property AppID_IsNull() As Boolean Implements SelroTo.Interfaces.IDefaultValue.AppID_IsNull
        Get
            Return Me._AppID Is Nothing
        End Get
    End Property
    Public Property AppID As Object Implements SelroTo.Interfaces.IDefaultValue.AppID
        Get
            If Me.AppID_IsNull Then
                Return Nothing
            Else
                ' This uses the same conversion as DefValID: an AppID stored as Integer 7 reads
                ' back as Long 7, and Nothing stays Nothing.
                Return CType(Me._AppID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._AppID = Value
        End Set
    End Property

    Private _DefValueName As Object
    Public ReadOnly Property DefValueName_IsNull() As Boolean Implements SelroTo.Interfaces.IDefaultValue.DefValueName_IsNull
        Get
            Return Me._DefValueName Is Nothing
        End Get
    End Property
    Public Property DefValueName As Object Implements SelroTo.Interfaces.IDefaultValue.DefValueName
        Get
            If Me.DefValueName_IsNull Then
                Return Nothing
            Else
                ' CType to String turns any stored value into its text, so a name stored as the
                ' number 12 reads back as "12".
                Return CType(Me._DefValueName, String)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._DefValueName = Value
        End Set
    End Property

    Private _DefValue As Object
    Public ReadOnly Property DefValue_IsNull() As Boolean Implements SelroTo.Interfaces.IDefaultValue.DefValue_IsNull
        Get
            Return Me._DefValue Is Nothing
        End Get
    End Property
    Public Property DefValue As Object Implements SelroTo.Interfaces.IDefaultValue.DefValue
        Get
            If Me.DefValue_IsNull Then
                Return Nothing
            Else
                ' The value is always read back as String, whatever type was stored. A stored
                ' 30 reads as "30", so callers must parse typed settings themselves.
                Return CType(Me._DefValue, String)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._DefValue = Value
        End Set
    End Property

    Private _AppName As Object
    Public ReadOnly Property AppName_IsNull() As Boolean Implements SelroTo.Interfaces.IDefaultValue.AppName_IsNull
        Get
            Return Me._AppName Is Nothing
        End Get
    End Property
    Public Property AppName As Object Implements SelroTo.Interfaces.IDefaultValue.AppName
        Get
            If Me.AppName_IsNull Then
                Return Nothing
            Else
                Return CType(Me._AppName, String)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._AppName = Value
        End Set
    End Property


    ''' <summary>
    ''' Every field starts as Nothing, so each _IsNull check is True until a loader assigns a
    ''' value.
    ''' </summary>
    Public Sub New()
        Me.DefValID = Nothing
        Me.AppID = Nothing
        Me.DefValueName = Nothing
        Me.DefValue = Nothing
        Me.AppName = Nothing
    End Sub
End Class

''' <summary>
''' This is a typed wrapper over CollectionBase. Add and Insert accept only DefaultValue, which is
''' what lets Item cast each stored entry back without a type check.
''' </summary>
<Serializable()> _
Public Class DefaultValueCollection
    Inherits System.Collections.CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As DefaultValue
        Get
            ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
            ' underlying list.
            Return CType(MyBase.List(index), DefaultValue)
        End Get
    End Property

    Public Sub Add(ByVal item As DefaultValue)
        MyBase.List.Add(CType(item, Object))
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As DefaultValue)
        ' The index may equal Count, which appends. With 3 items, Insert(3, x) places x last,
        ' while Insert(0, x) shifts the others up by one.
        MyBase.List.Insert(index, CType(item, Object))
    End Sub

    Public Function ToArray() As DefaultValue()
        ' With no items the bound is -1, which gives an empty array, and the loop runs zero
        ' times.
        Dim arr(Me.Count - 1) As DefaultValue
        Dim i As Integer
        For i = 0 To Me.Count - 1
            ' The array is new but holds the same DefaultValue objects, so changing an element
            ' through the array also changes the item in the collection.
            arr(i) = Me.Item(i)
        Next
        Return arr
    End Function

End Class
