''' <summary>
''' Declares five Object-typed values, each paired with a read-only _IsNull Boolean; AppNAme_IsNull
''' matches AppName only if letter case is ignored, which Visual Basic does.
''' </summary>
Public Interface IAction

	ReadOnly Property ActionID_IsNull() As Boolean

	Property ActionID() As Object

	ReadOnly Property ActionDescr_IsNull() As Boolean

	Property ActionDescr() As Object

	ReadOnly Property AppID_IsNull() As Boolean

	Property AppID() As Object

	ReadOnly Property ActionDateIn_IsNull() As Boolean

	Property ActionDateIn() As Object

	ReadOnly Property AppNAme_IsNull() As Boolean

	Property AppName() As Object

End Interface
