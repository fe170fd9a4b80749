''' <summary>
''' Declares six Object properties with no _IsNull flags, so callers cast each value.
''' </summary>
Public Interface IAction_Log

	Property LogID() As Object

	Property UserID() As Object

	Property ActionID() As Object

	Property ActionDate() As Object

	Property RecordID() As Object

	Property Values() As Object


End Interface
