''' <summary>
''' Declares two Object values, each with its own read-only _IsNull Boolean.
''' </summary>
Public Interface IF_Name

	ReadOnly Property NameID_IsNull() As Boolean

	Property NameID() As Object

	ReadOnly Property NameDescr_IsNull() As Boolean

	Property NameDescr() As Object

End Interface
