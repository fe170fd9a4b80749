''' <summary>
''' Declares two Object values with _IsNull flags, plus Educ_StatID, which has none.
''' </summary>
Public Interface IEducation

	ReadOnly Property EducationID_IsNull() As Boolean

	Property EducationID() As Object

	ReadOnly Property EducationDescr_IsNull() As Boolean

	Property EducationDescr() As Object

	Property Educ_StatID() As Object

End Interface
