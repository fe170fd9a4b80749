''' <summary>
''' Holds one row of the Torlafen_F_Name lookup, an ID and a description, kept as untyped objects
''' where Nothing means null. Values are checked only on read, through CLng and CStr.
''' </summary>
<Serializable()> _
Public Class F_Name
    Implements SelroTo.Interfaces.IF_Name
    ''' <summary>
    ''' Column list and FROM clause with alias T1; the SELECT keyword is not part of it.
    ''' </summary>
    Public Shared SelectStatement As String = "T1.NameID, T1.NameDescr FROM Torlafen_F_Name T1"
    Dim _NameID As System.Object
    Public ReadOnly Property NameID_IsNull() As Boolean Implements SelroTo.Interfaces.IF_Name.NameID_IsNull
        Get
            Return _NameID Is Nothing
        End Get
    End Property
    Public Property NameID() As Object Implements SelroTo.Interfaces.IF_Name.NameID
        Get
            If NameID_IsNull Then
                Return Nothing
            Else
                ' A stored Integer 3 comes back boxed as Long 3; non-numeric text throws
                ' InvalidCastException.
                Return CLng(_NameID)
            End If
        End Get
        Set(ByVal Value As Object)
            _NameID = Value
        End Set
    End Property
    Dim _NameDescr As System.Object
    Public ReadOnly Property NameDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IF_Name.NameDescr_IsNull
        Get
            Return _NameDescr Is Nothing
        End Get
    End Property
    Public Property NameDescr() As Object Implements SelroTo.Interfaces.IF_Name.NameDescr
        Get
            If NameDescr_IsNull Then
                Return Nothing
            Else
                ' CStr turns a stored number such as 5 into "5".
                Return CStr(_NameDescr)
            End If
        End Get
        Set(ByVal Value As Object)
            _NameDescr = Value
        End Set
    End Property
    Sub New()
        NameID = Nothing
        NameDescr = Nothing
    End Sub
End Class
