Public Interface IGardetroMet

	ReadOnly Property MetAA_IsNull() As Boolean

	Property MetAA() As Object

	ReadOnly Property GenID_IsNull() As Boolean

	Property GenID() As Object

	ReadOnly Property DeathID_IsNull() As Boolean

	Property DeathID() As Object

	ReadOnly Property WedID_IsNull() As Boolean

	Property WedID() As Object

	''' <summary>
	''' SSID and MetPrint have no _IsNull flag, unlike the other members here.
	''' </summary>
	Property SSID() As Object

	ReadOnly Property MetID_IsNull() As Boolean

	''' <summary>
	''' MetID, MetTitle, MetText and MetType share their names with IGardetroMetavoles members, but
	''' nothing here links the two.
	''' </summary>
	Property MetID() As Object

	ReadOnly Property MetText_IsNull() As Boolean

	Property MetText() As Object

	ReadOnly Property MetOrder_IsNull() As Boolean

	Property MetOrder() As Object

	ReadOnly Property MetDate_IsNull() As Boolean

	Property MetDate() As Object

	ReadOnly Property MetTitle_IsNull() As Boolean

	Property MetTitle() As Object

	ReadOnly Property MetType_IsNull() As Boolean

	Property MetType() As Object

	Property MetPrint() As Object

End Interface
