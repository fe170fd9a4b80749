''' <summary>
''' Declares three Object-typed read-write properties with no null flags.
''' </summary>
Public Interface IGardetro_Doctors

    Property Doctor_ID()
    Property Doctor_Descr()
    Property Doctor_Location()

End Interface
