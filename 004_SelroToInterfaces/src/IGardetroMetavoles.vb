''' <summary>
''' Declares five Object values, MetID through MetVisibleType, each with a read-only _IsNull
''' Boolean. No_Edit and No_Delete have no flags and are typed Object, so callers convert them
''' before testing them.
''' </summary>
Public Interface IGardetroMetavoles

	ReadOnly Property MetID_IsNull() As Boolean

	Property MetID() As Object

	ReadOnly Property MetTitle_IsNull() As Boolean

	Property MetTitle() As Object

	ReadOnly Property MetText_IsNull() As Boolean

	Property MetText() As Object

	ReadOnly Property MetType_IsNull() As Boolean

	Property MetType() As Object

	ReadOnly Property MetVisibleType_IsNull() As Boolean

	Property MetVisibleType() As Object

	Property No_Edit() As Object

	Property No_Delete() As Object

End Interface
