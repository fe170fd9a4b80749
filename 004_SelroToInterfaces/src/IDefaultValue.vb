''' <summary>
''' Declares five Object values, DefValID through AppName, each paired with a read-only _IsNull
''' Boolean; AppID and AppName are separate members that the contract does not tie together.
''' </summary>
Public Interface IDefaultValue

	ReadOnly Property DefValID_IsNull() As Boolean

	Property DefValID() As Object

	ReadOnly Property AppID_IsNull() As Boolean

	Property AppID() As Object

	ReadOnly Property DefValueName_IsNull() As Boolean

	Property DefValueName() As Object

	ReadOnly Property DefValue_IsNull() As Boolean

	Property DefValue() As Object

	ReadOnly Property AppName_IsNull() As Boolean

	Property AppName() As Object

End Interface
