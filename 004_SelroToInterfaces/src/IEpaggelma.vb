''' <summary>
''' Declares two Object values, each paired with a read-only _IsNull Boolean.
''' </summary>
Public Interface IEpaggelma

	ReadOnly Property EpagID_IsNull() As Boolean

	Property EpagID() As Object

	ReadOnly Property EpagDescr_IsNull() As Boolean

	Property EpagDescr() As Object

End Interface
