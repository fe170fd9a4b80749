''' <summary>
''' Declares three Object-typed read-write properties with no null flags.
''' </summary>
Public Interface IGardetro_EkthCat

    Property EkthCat_ID()
    Property EkthCat_Descr()
    Property EkthCat_Template()

End Interface
