''' <summary>
''' Holds one row read from Gardetro_Klinikes, an ID plus ten text columns, together with the shared
''' column list that selects them. Every column is stored as an untyped object where Nothing means
''' null, and each has an _IsNull property that reports that. The getters convert on read, CLng for
''' the ID and CStr for the rest, so a bad value set earlier only fails when it is read. The
''' constructor starts all eleven columns at Nothing.
''' </summary>
<Serializable()> _
Public Class Klinikes
    Implements SelroTo.Interfaces.IKlinikes
    ''' <summary>
    ''' Eleven columns under alias T1, in the same order as the properties below, followed by the
    ''' FROM clause; the SELECT keyword is left out.
    ''' </summary>
    Public Shared SelectStatement As String = "T1.ClinicID, T1.PERIGRAFH, T1.ODOS, T1.NUM_ODOS, T1.EPON_YPAL, T1.ONOM_YPAL, T1.ADT_DHL, T1.ROAD_YPAL, T1.NUM_ROAD_YPAL, T1.DIMOS_YPAL, T1.NOMOS_YPAL FROM Gardetro_Klinikes T1"
    ''' <summary>
    ''' Backing store for ClinicID; Nothing means the column is null.
    ''' </summary>
    Dim _ClinicID As System.Object
    Public ReadOnly Property ClinicID_IsNull() As Boolean Implements SelroTo.Interfaces.IKlinikes.ClinicID_IsNull
        Get
            Return _ClinicID Is Nothing
        End Get
    End Property
    Public Property ClinicID() As Object Implements SelroTo.Interfaces.IKlinikes.ClinicID
        Get
            If ClinicID_IsNull Then
                Return Nothing
            Else
                ' A stored Integer 12 reads as Long 12, "12" also reads as 12L, and text that is
                ' not a number throws InvalidCastException.
                Return CLng(_ClinicID)
            End If
        End Get
        Set(ByVal Value As Object)
            _ClinicID = Value
        End Set
    End Property
    ''' <summary>
    ''' Each text column below follows the same pattern: an Object field, an _IsNull check on
    ''' Nothing, and a getter that returns Nothing or CStr of the value.
    ''' </summary>
    Dim _PERIGRAFH As System.Object
    Public ReadOnly Property PERIGRAFH_IsNull() As Boolean Implements SelroTo.Interfaces.IKlinikes.PERIGRAFH_IsNull
        Get
            Return _PERIGRAFH Is Nothing
        End Get
    End Property
    Public Property PERIGRAFH() As Object Implements SelroTo.Interfaces.IKlinikes.PERIGRAFH
        Get
            If PERIGRAFH_IsNull Then
                Return Nothing
            Else
                ' CStr accepts numbers too, so a stored 3 reads back as "3".
                Return CStr(_PERIGRAFH)
            End If
        End Get
        Set(ByVal Value As Object)
            _PERIGRAFH = Value
        End Set
    End Property
    Dim _ODOS As System.Object
    Public ReadOnly Property ODOS_IsNull() As Boolean Implements SelroTo.Interfaces.IKlinikes.ODOS_IsNull
        Get
            Return _ODOS Is Nothing
        End Get
    End Property
    Public Property ODOS() As Object Implements SelroTo.Interfaces.IKlinikes.ODOS
        Get
            If ODOS_IsNull Then
                Return Nothing
            Else
                ' An empty string is not Nothing, so it reads back as "" and ODOS_IsNull stays
                ' False.
                Return CStr(_ODOS)
            End If
        End Get
        Set(ByVal Value As Object)
            _ODOS = Value
        End Set
    End Property
    Dim _NUM_ODOS As System.Object
    Public ReadOnly Property NUM_ODOS_IsNull() As Boolean Implements SelroTo.Interfaces.IKlinikes.NUM_ODOS_IsNull
        Get
            Return _NUM_ODOS Is Nothing
        End Get
    End Property
    Public Property NUM_ODOS() As Object Implements SelroTo.Interfaces.IKlinikes.NUM_ODOS
        Get
            If NUM_ODOS_IsNull Then
                Return Nothing
            Else
                ' Kept as text: a stored 10 comes back as "10", not as a number.
                Return CStr(_NUM_ODOS)
            End If
        End Get
        Set(ByVal Value As Object)
            _NUM_ODOS = Value
        End Set
    End Property
    Dim _EPON_YPAL As System.Object
    Public ReadOnly Property EPON_YPAL_IsNull() As Boolean Implements SelroTo.Interfaces.IKlinikes.EPON_YPAL_IsNull
        Get
            Return _EPON_YPAL Is Nothing
        End Get
    End Property
    Public Property EPON_YPAL() As Object Implements SelroTo.Interfaces.IKlinikes.EPON_YPAL
        Get
            If EPON_YPAL_IsNull Then
                Return Nothing
            Else
                ' Values are not trimmed or checked on set; whatever was stored is returned
                ' through CStr.
                Return CStr(_EPON_YPAL)
            End If
        End Get
        Set(ByVal Value As Object)
            _EPON_YPAL = Value
        End Set
    End Property
    Dim _ONOM_YPAL As System.Object
    Public ReadOnly Property ONOM_YPAL_IsNull() As Boolean Implements SelroTo.Interfaces.IKlinikes.ONOM_YPAL_IsNull
        Get
            Return _ONOM_YPAL Is Nothing
        End Get
    End Property
    Public Property ONOM_YPAL() As Object Implements SelroTo.Interfaces.IKlinikes.ONOM_YPAL
        Get
            If ONOM_YPAL_IsNull Then
                Return Nothing
            Else
                ' Same conversion as the other text columns; only Nothing yields Nothing.
                Return CStr(_ONOM_YPAL)
            End If
        End Get
        Set(ByVal Value As Object)
            _ONOM_YPAL = Value
        End Set
    End Property
    Dim _ADT_DHL As System.Object
    Public ReadOnly Property ADT_DHL_IsNull() As Boolean Implements SelroTo.Interfaces.IKlinikes.ADT_DHL_IsNull
        Get
            Return _ADT_DHL Is Nothing
        End Get
    End Property
    Public Property ADT_DHL() As Object Implements SelroTo.Interfaces.IKlinikes.ADT_DHL
        Get
            If ADT_DHL_IsNull Then
                Return Nothing
            Else
                ' A stored Boolean True would read as "True" through CStr.
                Return CStr(_ADT_DHL)
            End If
        End Get
        Set(ByVal Value As Object)
            _ADT_DHL = Value
        End Set
    End Property
    Dim _ROAD_YPAL As System.Object
    Public ReadOnly Property ROAD_YPAL_IsNull() As Boolean Implements SelroTo.Interfaces.IKlinikes.ROAD_YPAL_IsNull
        Get
            Return _ROAD_YPAL Is Nothing
        End Get
    End Property
    Public Property ROAD_YPAL() As Object Implements SelroTo.Interfaces.IKlinikes.ROAD_YPAL
        Get
            If ROAD_YPAL_IsNull Then
                Return Nothing
            Else
                Return CStr(_ROAD_YPAL)
            End If
        End Get
        Set(ByVal Value As Object)
            _ROAD_YPAL = Value
        End Set
    End Property
    Dim _NUM_ROAD_YPAL As System.Object
    Public ReadOnly Property NUM_ROAD_YPAL_IsNull() As Boolean Implements SelroTo.Interfaces.IKlinikes.NUM_ROAD_YPAL_IsNull
        Get
            Return _NUM_ROAD_YPAL Is Nothing
        End Get
    End Property
    Public Property NUM_ROAD_YPAL() As Object Implements SelroTo.Interfaces.IKlinikes.NUM_ROAD_YPAL
        Get
            If NUM_ROAD_YPAL_IsNull Then
                Return Nothing
            Else
                ' Like NUM_ODOS, a numeric value is returned in its string form, so 25 reads as
                ' "25".
                Return CStr(_NUM_ROAD_YPAL)
            End If
        End Get
        Set(ByVal Value As Object)
            _NUM_ROAD_YPAL = Value
        End Set
    End Property
    Dim _DIMOS_YPAL As System.Object
    Public ReadOnly Property DIMOS_YPAL_IsNull() As Boolean Implements SelroTo.Interfaces.IKlinikes.DIMOS_YPAL_IsNull
        Get
            Return _DIMOS_YPAL Is Nothing
        End Get
    End Property
    Public Property DIMOS_YPAL() As Object Implements SelroTo.Interfaces.IKlinikes.DIMOS_YPAL
        Get
            If DIMOS_YPAL_IsNull Then
                Return Nothing
            Else
                ' CStr raises InvalidCastException for values it cannot convert, such as an
                ' arbitrary object, so the error appears on read.
                Return CStr(_DIMOS_YPAL)
            End If
        End Get
        Set(ByVal Value As Object)
            _DIMOS_YPAL = Value
        End Set
    End Property
    Dim _NOMOS_YPAL As System.Object
    ''' <summary>
    ''' The _IsNull properties test the raw field, not the converted value, so they never throw.
    ''' </summary>
    Public ReadOnly Property NOMOS_YPAL_IsNull() As Boolean Implements SelroTo.Interfaces.IKlinikes.NOMOS_YPAL_IsNull
        Get
            Return _NOMOS_YPAL Is Nothing
        End Get
    End Property
    Public Property NOMOS_YPAL() As Object Implements SelroTo.Interfaces.IKlinikes.NOMOS_YPAL
        Get
            If NOMOS_YPAL_IsNull Then
                Return Nothing
            Else
                ' NOMOS_YPAL is the last column of SelectStatement and the last field reset by the
                ' constructor.
                Return CStr(_NOMOS_YPAL)
            End If
        End Get
        Set(ByVal Value As Object)
            _NOMOS_YPAL = Value
        End Set
    End Property
    ''' <summary>
    ''' Sets all eleven columns to Nothing through the property setters, so every _IsNull property
    ''' starts True and every getter returns Nothing.
    ''' </summary>
    Sub New()
        ClinicID = Nothing
        PERIGRAFH = Nothing
        ODOS = Nothing
        NUM_ODOS = Nothing
        EPON_YPAL = Nothing
        ONOM_YPAL = Nothing
        ADT_DHL = Nothing
        ROAD_YPAL = Nothing
        NUM_ROAD_YPAL = Nothing
        DIMOS_YPAL = Nothing
        NOMOS_YPAL = Nothing
    End Sub
End Class
