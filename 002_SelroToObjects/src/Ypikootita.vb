' Holds one row's id and description as untyped objects, where Nothing means null. The IsNull
' properties test that state, and the getters convert to Long or String on each read.
' SelectStatement gives the matching column list and source table.
Imports System
Imports SelroTo.Interfaces
<Serializable()> _
    Public Class Ypikootita : Implements  IYpikootita
#Region " Member Variables "

    Private _YpikID As Object
    Private _YpikDescr As Object

#End Region

    ''' <summary>
    ''' Going through the property setters leaves both fields Nothing, so both IsNull properties
    ''' start out true.
    ''' </summary>
    Public Sub New()
        YpikID = Nothing
        YpikDescr = Nothing
    End Sub

#Region " Properties "

    Public ReadOnly Property YpikID_IsNull() As Boolean Implements IYpikootita.YpikID_IsNull
        Get
            Return _YpikID Is Nothing
        End Get
    End Property

    Public Property YpikID() As Object Implements IYpikootita.YpikID
        Get
            If YpikID_IsNull Then Return Nothing
            ' The setter accepts any object, so a value that cannot convert to Long fails here on
            ' read, not when it is assigned.
            Return CType(_YpikID, Long)
        End Get
        Set(ByVal Value As Object)
            _YpikID = Value
        End Set
    End Property

    Public ReadOnly Property YpikDescr_IsNull() As Boolean Implements IYpikootita.YpikDescr_IsNull
        Get
            Return _YpikDescr Is Nothing
        End Get
    End Property

    Public Property YpikDescr() As Object Implements IYpikootita.YpikDescr
        Get
            If YpikDescr_IsNull Then Return Nothing
            Return CType(_YpikDescr, [String])
        End Get
        Set(ByVal Value As Object)
            _YpikDescr = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The text starts at the column list with alias T1 and has no leading SELECT keyword, so
    ''' callers must add it.
    ''' </summary>
    Public Shared SelectStatement As String = "T1." & Tables_Var.YpikID & _
            ", T1." & Tables_Var.YpikDescr & _
            " FROM " & Tables_Var.ListYpikoot & " T1"
End Class
