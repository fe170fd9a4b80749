' Holds one row of Gardetro_Lixiarxos in loosely typed Object fields, together with a typed list
' of such rows. Setters store values unconverted and getters convert on each read. IsDefault,
' LixiarxosID, LixiarxosName and LixiarxosText cast directly and have _IsNull checks, while
' ActiveFrom and ActiveTo catch conversion errors and return Nothing. LixiarxosCollection adds
' AddArray for bulk appends alongside the typed add, insert and ToArray.
Imports System.Collections
Imports System
Imports SelroTo.Interfaces

<Serializable()> Public Class Lixiarxos
    Implements ILixiarxos
#Region " Constants "
    ''' <summary>
    ''' Starts at the column list and ends after the table alias T1, so a caller puts SELECT in
    ''' front and can append WHERE or ORDER BY terms that refer to T1.
    ''' </summary>
    Public Shared SelectStatement As String = "T1.LixiarxosID, T1.LixiarxosName, T1.IsDefault, T1.LixiarxosText, T1.ActiveFrom, T1.ActiveTo FROM Gardetro_Lixiarxos T1"
#End Region
#Region " Variables "
    Private _LixiarxosID As Object = Nothing
    Private _LixiarxosName As Object = Nothing
    Private _IsDefault As Object = Nothing
    Private _LixiarxosText As Object = Nothing
    ''' <summary>
    ''' Neither date has an _IsNull property, so Nothing returned by ActiveFrom or ActiveTo is the
    ''' only null signal.
    ''' </summary>
    Private f_ActiveFrom As Object = Nothing
    Private f_ActiveTo As Object = Nothing

#End Region
#Region " Constructor "
    ''' <summary>
    ''' Resets each value to Nothing. The last line writes f_ActiveTo directly, which has the same
    ''' effect as calling the ActiveTo setter.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        LixiarxosID = Nothing
        LixiarxosName = Nothing
        IsDefault = Nothing
        LixiarxosText = Nothing
        ActiveFrom = Nothing
        f_ActiveTo = Nothing
    End Sub
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Casts to Boolean without a Try, so unlike ActiveFrom a stored "yes" throws
    ''' InvalidCastException. A stored 0 reads False and any other number True.
    ''' </summary>
    Public Property IsDefault As Object Implements ILixiarxos.IsDefault
        Get
            If Me.IsDefault_IsNull Then
                Return Nothing
            End If
            Return CType(_IsDefault, Boolean)
        End Get
        Set(ByVal Value As Object)
            _IsDefault = Value
        End Set
    End Property

    Public ReadOnly Property IsDefault_IsNull As Boolean Implements ILixiarxos.IsDefault_IsNull
        Get
            Return _IsDefault Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Long cast. CLng of an unset ID gives 0, the same as a stored 0, so use LixiarxosID_IsNull to
    ''' tell them apart.
    ''' </summary>
    Public Property LixiarxosID As Object Implements ILixiarxos.LixiarxosID
        Get
            If Me.LixiarxosID_IsNull Then
                Return Nothing
            End If
            Return CType(_LixiarxosID, Long)
        End Get
        Set(ByVal Value As Object)
            _LixiarxosID = Value
        End Set
    End Property

    Public ReadOnly Property LixiarxosID_IsNull As Boolean Implements ILixiarxos.LixiarxosID_IsNull
        Get
            Return _LixiarxosID Is Nothing
        End Get
    End Property

    Public Property LixiarxosName As Object Implements ILixiarxos.LixiarxosName
        Get
            If Me.LixiarxosName_IsNull Then
                Return Nothing
            End If
            Return CType(_LixiarxosName, String)
        End Get
        Set(ByVal Value As Object)
            _LixiarxosName = Value
        End Set
    End Property

    Public ReadOnly Property LixiarxosName_IsNull As Boolean Implements ILixiarxos.LixiarxosName_IsNull
        Get
            Return _LixiarxosName Is Nothing
        End Get
    End Property

    Public Property LixiarxosText As Object Implements ILixiarxos.LixiarxosText
        Get
            If Me.LixiarxosText_IsNull Then
                Return Nothing
            End If
            Return CType(_LixiarxosText, String)
        End Get
        Set(ByVal Value As Object)
            _LixiarxosText = Value
        End Set
    End Property

    Public ReadOnly Property LixiarxosText_IsNull As Boolean Implements ILixiarxos.LixiarxosText_IsNull
        Get
            Return _LixiarxosText Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing both when unset and when conversion to DateTime fails, so an unparsable
    ''' string and a missing date look the same.
    ''' </summary>
    Public Property ActiveFrom() As Object Implements ILixiarxos.ActiveFrom
        Get
            Try
                If f_ActiveFrom Is Nothing Then Return Nothing
                Return CType(f_ActiveFrom, DateTime)
            Catch ex As System.Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Object)
            f_ActiveFrom = value
        End Set
    End Property
    ''' <summary>
    ''' Handled like ActiveFrom. Nothing here checks that ActiveTo falls after ActiveFrom.
    ''' </summary>
    Public Property ActiveTo() As Object Implements ILixiarxos.ActiveTo
        Get
            Try
                If f_ActiveTo Is Nothing Then Return Nothing
                Return CType(f_ActiveTo, DateTime)
            Catch ex As System.Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Object)
            f_ActiveTo = value
        End Set
    End Property

#End Region

End Class

<Serializable()> Public Class LixiarxosCollection
    Inherits System.Collections.CollectionBase
    Default Public ReadOnly Property Item(ByVal index As Integer) As Lixiarxos
        Get
            Return CType(List.Item(index), Lixiarxos)
        End Get
    End Property
    Public Sub Add(ByVal item As Lixiarxos)
        List.Add(item)
    End Sub
    Public Sub Insert(ByVal index As Integer, ByVal item As Lixiarxos)
        List.Insert(index, item)
    End Sub
    Public Function ToArray() As Lixiarxos()
        Dim result(List.Count - 1) As Lixiarxos
        Dim i As Integer
        For i = 0 To List.Count - 1
            result(i) = Item(i)
        Next i
        Return result
    End Function
    ''' <summary>
    ''' Goes straight to InnerList, so Nothing elements are accepted without the validation Add
    ''' applies. A Nothing array throws ArgumentNullException.
    ''' </summary>
    Public Sub AddArray(ByVal objects() As Lixiarxos)
        Me.InnerList.AddRange(objects)
    End Sub

End Class
