''' <summary>
''' Declares two Object values, each paired with a read-only _IsNull Boolean flag.
''' </summary>
Public Interface IF_Surname

	ReadOnly Property SurnameID_IsNull() As Boolean

	Property SurnameID() As Object

	ReadOnly Property SurnameDescr_IsNull() As Boolean

	Property SurnameDescr() As Object

End Interface
