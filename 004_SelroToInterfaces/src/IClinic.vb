''' <summary>
''' Declares eleven Object values, ClinicID through NOMOS_YPAL, each paired with a read-only _IsNull
''' Boolean. IKlinikes declares the same member names and types, so one Visual Basic class can
''' satisfy both by naming both interface members in each Implements clause.
''' </summary>
Public Interface IClinic

	ReadOnly Property ClinicID_IsNull() As Boolean

	Property ClinicID() As Object

	ReadOnly Property PERIGRAFH_IsNull() As Boolean

	Property PERIGRAFH() As Object

	ReadOnly Property ODOS_IsNull() As Boolean

	Property ODOS() As Object

	ReadOnly Property NUM_ODOS_IsNull() As Boolean

	Property NUM_ODOS() As Object

	ReadOnly Property EPON_YPAL_IsNull() As Boolean

	Property EPON_YPAL() As Object

	ReadOnly Property ONOM_YPAL_IsNull() As Boolean

	Property ONOM_YPAL() As Object

	ReadOnly Property ADT_DHL_IsNull() As Boolean

	Property ADT_DHL() As Object

	ReadOnly Property ROAD_YPAL_IsNull() As Boolean

	Property ROAD_YPAL() As Object

	ReadOnly Property NUM_ROAD_YPAL_IsNull() As Boolean

	Property NUM_ROAD_YPAL() As Object

	ReadOnly Property DIMOS_YPAL_IsNull() As Boolean

	Property DIMOS_YPAL() As Object

	ReadOnly Property NOMOS_YPAL_IsNull() As Boolean

	Property NOMOS_YPAL() As Object

End Interface
