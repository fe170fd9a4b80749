Public Interface IGardetro_Death_Child

	ReadOnly Property DChildID_IsNull() As Boolean

	Property DChildID() As Object

	''' <summary>
	''' DeathID shares its name with IGardetro_Death.DeathID, but this contract enforces no link between
	''' them.
	''' </summary>
	ReadOnly Property DeathID_IsNull() As Boolean

	Property DeathID() As Object

	ReadOnly Property DChild_Name_IsNull() As Boolean

	Property DChild_Name() As Object

	ReadOnly Property DChild_BirthDate_IsNull() As Boolean

	Property DChild_BirthDate() As Object

	ReadOnly Property DChild_BirthPlace_IsNull() As Boolean

	Property DChild_BirthPlace() As Object

End Interface
