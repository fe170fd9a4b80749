''' <summary>
''' Declares two Object values, each paired with a read-only _IsNull Boolean.
''' </summary>
Public Interface IBirthType

	ReadOnly Property BirthTypeID_IsNull() As Boolean

	Property BirthTypeID() As Object

	ReadOnly Property BirthTypeDescr_IsNull() As Boolean

	Property BirthTypeDescr() As Object

End Interface
