''' <summary>
''' Declares eight Object values, each paired with a read-only _IsNull Boolean, plus NomosDescr,
''' which has none. OtaID and OtaDescr sit side by side, but nothing here keeps them consistent, and
''' DDIsEdra and DDIsDimos are Object rather than Boolean.
''' </summary>
Public Interface IDD

	ReadOnly Property DDID_IsNull() As Boolean

	Property DDID() As Object

	ReadOnly Property OtaID_IsNull() As Boolean

	Property OtaID() As Object

	ReadOnly Property DDDescr_IsNull() As Boolean

	Property DDDescr() As Object

	ReadOnly Property DDXaraktir_IsNull() As Boolean

	Property DDXaraktir() As Object

	ReadOnly Property DDPopul_IsNull() As Boolean

	Property DDPopul() As Object

	ReadOnly Property DDIsEdra_IsNull() As Boolean

	Property DDIsEdra() As Object

	ReadOnly Property DDIsDimos_IsNull() As Boolean

	Property DDIsDimos() As Object

	ReadOnly Property OtaDescr_IsNull() As Boolean

	Property OtaDescr() As Object

	Property NomosDescr() As Object

End Interface
