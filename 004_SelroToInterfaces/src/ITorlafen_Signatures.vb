''' <summary>
''' Declares five Object properties, none with an _IsNull flag.
''' </summary>
Public Interface ITorlafen_Signatures

	Property S_ID() As Object

	Property S_Title() As Object

	Property S_Text() As Object

	Property S_Order() As Object

	Property S_Allow_Delete() As Object

End Interface
