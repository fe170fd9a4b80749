''' <summary>
''' Holds one row of the jobs lookup, an ID and a description, each stored untyped with Nothing
''' meaning null and converted only when read. The shared SelectStatement supplies the matching
''' column list.
''' </summary>
<Serializable()> _
Public Class Epaggelma
    Implements SelroTo.Interfaces.IEpaggelma
    ''' <summary>
    ''' Column and table names come from Tables_Var and are concatenated once, when this class's
    ''' shared fields initialize; no SELECT keyword is included.
    ''' </summary>
    Public Shared SelectStatement As String = "T1." & Tables_Var.JobID & ", T1." & Tables_Var.JobDescr & " FROM " & Tables_Var.ListJobs & " T1"
    Dim _EpagID As System.Object
    Public ReadOnly Property EpagID_IsNull() As Boolean Implements SelroTo.Interfaces.IEpaggelma.EpagID_IsNull
        Get
            Return _EpagID Is Nothing
        End Get
    End Property
    Public Property EpagID() As Object Implements SelroTo.Interfaces.IEpaggelma.EpagID
        Get
            If EpagID_IsNull Then
                Return Nothing
            Else
                ' A stored "15" reads back as 15L; a value CLng cannot convert throws.
                Return CLng(_EpagID)
            End If
        End Get
        Set(ByVal Value As Object)
            _EpagID = Value
        End Set
    End Property
    Dim _EpagDescr As System.Object
    Public ReadOnly Property EpagDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IEpaggelma.EpagDescr_IsNull
        Get
            Return _EpagDescr Is Nothing
        End Get
    End Property
    Public Property EpagDescr() As Object Implements SelroTo.Interfaces.IEpaggelma.EpagDescr
        Get
            If EpagDescr_IsNull Then
                Return Nothing
            Else
                Return CStr(_EpagDescr)
            End If
        End Get
        Set(ByVal Value As Object)
            _EpagDescr = Value
        End Set
    End Property
    Sub New()
        EpagID = Nothing
        EpagDescr = Nothing
    End Sub
End Class
