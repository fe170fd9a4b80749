''' <summary>
''' Declares six Object values, street through perif, each paired with a read-only _IsNull Boolean,
''' plus Addr_ID, which has no flag.
''' </summary>
Public Interface IAddrRoad

	Property Addr_ID() As Object

	ReadOnly Property street_IsNull() As Boolean

	Property street() As Object

	ReadOnly Property no_IsNull() As Boolean

	Property no() As Object

	ReadOnly Property zip_IsNull() As Boolean

	Property zip() As Object

	ReadOnly Property area_IsNull() As Boolean

	Property area() As Object

	ReadOnly Property nomos_IsNull() As Boolean

	Property nomos() As Object

	ReadOnly Property perif_IsNull() As Boolean

	Property perif() As Object

End Interface
