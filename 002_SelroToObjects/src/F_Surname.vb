''' <summary>
''' Holds one row of the Torlafen_F_Surname lookup: an ID and a description stored as untyped
''' objects, with Nothing standing for null. Each getter converts on read, so type errors show up
''' there rather than in the setter.
''' </summary>
<Serializable()> _
Public Class F_Surname
    Implements SelroTo.Interfaces.IF_Surname
    ''' <summary>
    ''' Column list plus FROM clause under alias T1, without the leading SELECT keyword.
    ''' </summary>
    Public Shared SelectStatement As String = "T1.SurnameID, T1.SurnameDescr FROM Torlafen_F_Surname T1"
    Dim _SurnameID As System.Object
    Public ReadOnly Property SurnameID_IsNull() As Boolean Implements SelroTo.Interfaces.IF_Surname.SurnameID_IsNull
        Get
            Return _SurnameID Is Nothing
        End Get
    End Property
    Public Property SurnameID() As Object Implements SelroTo.Interfaces.IF_Surname.SurnameID
        Get
            If SurnameID_IsNull Then
                Return Nothing
            Else
                ' "8" reads as 8L; a value CLng cannot convert raises InvalidCastException.
                Return CLng(_SurnameID)
            End If
        End Get
        Set(ByVal Value As Object)
            _SurnameID = Value
        End Set
    End Property
    Dim _SurnameDescr As System.Object
    Public ReadOnly Property SurnameDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IF_Surname.SurnameDescr_IsNull
        Get
            Return _SurnameDescr Is Nothing
        End Get
    End Property
    Public Property SurnameDescr() As Object Implements SelroTo.Interfaces.IF_Surname.SurnameDescr
        Get
            If SurnameDescr_IsNull Then
                Return Nothing
            Else
                Return CStr(_SurnameDescr)
            End If
        End Get
        Set(ByVal Value As Object)
            _SurnameDescr = Value
        End Set
    End Property
    ''' <summary>
    ''' Leaves both fields at Nothing, so both _IsNull properties start out True.
    ''' </summary>
    Sub New()
        SurnameID = Nothing
        SurnameDescr = Nothing
    End Sub
End Class
