''' <summary>
''' Holds one signature row (ID, title, text, order and a delete flag) plus a typed list of such
''' rows. Each column is an untyped Object where Nothing means no value. Getters convert on read:
''' S_ID to Long, S_Title, S_Text and S_Order to String, and S_Allow_Delete to Boolean. Every getter
''' catches conversion errors and returns Nothing. SQL_Script gives the column list and FROM clause,
''' and Torlafen_SignaturesCollection stores the loaded rows.
''' </summary>
<Serializable()> _
Public Class Torlafen_Signatures
    Implements Interfaces.ITorlafen_Signatures

#Region " Private "

    Private _S_ID As Object
    Private _S_Title As Object
    Private _S_Text As Object
    Private f_S_Order As Object
    Private f_S_Allow_Delete As Object

#End Region

#Region " Public "

    Public Property S_ID() As Object Implements Interfaces.ITorlafen_Signatures.S_ID
        Get
            ' The Nothing test sits before the Try, yet a failed CLng, such as one on
            ' DBNull.Value, still ends up as Nothing through the Catch.
            If _S_ID Is Nothing Then Return Nothing
            Try
                Return CLng(_S_ID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            _S_ID = Value
        End Set
    End Property

    Public Property S_Title() As Object Implements Interfaces.ITorlafen_Signatures.S_Title
        Get
            If _S_Title Is Nothing Then Return Nothing
            Try
                Return CStr(_S_Title)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            _S_Title = Value
        End Set
    End Property

    Public Property S_Text() As Object Implements Interfaces.ITorlafen_Signatures.S_Text
        Get
            If _S_Text Is Nothing Then Return Nothing
            Try
                Return CStr(_S_Text)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            _S_Text = Value
        End Set

    End Property

    Public Property S_Order() As Object Implements Interfaces.ITorlafen_Signatures.S_Order
        Get
            If f_S_Order Is Nothing Then Return Nothing
            Try
                ' S_Order comes back as text, so a stored 10 reads as "10", and a string
                ' comparison would place it before "9".
                Return CStr(f_S_Order)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_S_Order = Value
        End Set
    End Property

    Public Property S_Allow_Delete() As Object Implements Interfaces.ITorlafen_Signatures.S_Allow_Delete
        Get
            Try
                If f_S_Allow_Delete Is Nothing Then Return Nothing
                ' A stored 0 reads as False and any other number as True. A value CBool cannot
                ' convert reads as Nothing, the same as an unset value.
                Return CBool(f_S_Allow_Delete)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Object)
            f_S_Allow_Delete = value
        End Set
    End Property

#End Region

#Region " New "
    Sub New()
        S_ID = Nothing
        S_Title = Nothing
        S_Text = Nothing
        S_Order = Nothing
        S_Allow_Delete = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Starts at the column list with no SELECT keyword. The trailing space keeps a clause appended
    ''' directly separate from the table name.
    ''' </summary>
    Public Shared SQL_Script As String = " S_ID, S_Title, S_Text, S_Order, S_Allow_Delete from Torlafen_Signatures "
End Class
<Serializable()> _
Public Class Torlafen_SignaturesCollection
    Inherits System.Collections.CollectionBase

#Region "Methods"

    Default Public ReadOnly Property Item(ByVal index As Integer) As Torlafen_Signatures
        Get
            Return CType(List(index), Torlafen_Signatures)
        End Get
    End Property

    Public Sub Add(ByVal item As Torlafen_Signatures)
        List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As Torlafen_Signatures)
        List.Insert(index, item)
    End Sub

    Public Function ToArray() As Torlafen_Signatures()
        ' An empty collection gives bound -1 and so a zero-length array.
        Dim objects(Count - 1) As Torlafen_Signatures
        Dim index As Integer

        For index = 0 To Count - 1
            objects(index) = Item(index)
        Next

        Return objects
    End Function

#End Region

End Class
