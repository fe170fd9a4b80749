Imports SelroTo.Interfaces
''' <summary>
''' Every field is an untyped Object that holds whatever was assigned. Conversion to Long, String or
''' Date happens only when a property is read, never when it is stored.
''' </summary>
<Serializable()> Public Class DimMain

    Implements IDimMain


    ''' <summary>
    ''' Read back through CLng and matched to column D.DimMainID in SelectStatement. A stored "42"
    ''' reads back as the Long 42, so the type a caller stores need not be the type it gets back.
    ''' Only these instance fields travel with a serialized record; the Shared SelectStatement below
    ''' is not part of any instance.
    ''' </summary>
    Private _DimMainID As Object
    ''' <summary>
    ''' Read back through CStr. SelectStatement supplies it under the alias DimMerida, not under its
    ''' table column name.
    ''' </summary>
    Private _DimMerida As Object
    ''' <summary>
    ''' Read back through CLng, so a stored Boolean True reads as -1 and False as 0, not as Nothing.
    ''' </summary>
    Private _DimMelos As Object
    ''' <summary>
    ''' The surname and given-name fields, and the parents' pairs below, are all read through CStr.
    ''' Each sits in its own field, so setting one never changes another.
    ''' </summary>
    Private _DimEponymo As Object
    Private _DimOnoma As Object
    Private _DimEponFather As Object
    Private _DimOnomaFather As Object
    Private _DimEponMother As Object
    Private _DimOnomaMother As Object
    ''' <summary>
    ''' Read through CDate. It is stored and read apart from _EtosBorn, so the two can disagree and
    ''' nothing in this class checks one against the other.
    ''' </summary>
    Private _DateBorn As Object
    ''' <summary>
    ''' Read through CLng. In SelectStatement this ID is the key of the ListJobs join that yields
    ''' JobDescr; a missing job row leaves JobDescr NULL but keeps the person row.
    ''' </summary>
    Private _DimJobID As Object
    ''' <summary>
    ''' Read through CLng. The query's column for it is ThriskID, the key of the ListThrisk join
    ''' that yields ThriskDescr.
    ''' </summary>
    Private _DimThriskID As Object
    ''' <summary>
    ''' Read through CLng. The query's column for it is IthagID, the key of the DimListIthag join
    ''' that yields IthagDescr.
    ''' </summary>
    Private _DimIthagID As Object
    ''' <summary>
    ''' Read through CLng, so a year stored as the text "1950" reads back as the Long 1950.
    ''' </summary>
    Private _EtosBorn As Object
    Private _DimStreetName As Object
    ''' <summary>
    ''' Read through CLng. It keys the DimPerioxes join, whose description the query returns under
    ''' the alias PerioxhDescr.
    ''' </summary>
    Private _DimPerioxhID As Object
    Private _DimStreetNo As Object
    Private _DimZipKatoik As Object
    ''' <summary>
    ''' Read through CLng. In the query it keys ListOTA as LO, which in turn keys ListNomos as LN,
    ''' so this one ID decides both OtaKatoikiaDescr and Kat_NomosDescr.
    ''' </summary>
    Private _DimOtaKatoikiaID As Object
    ''' <summary>
    ''' Read through CLng. It keys ListDD as LD, the source of DDKatoikiaDescr.
    ''' </summary>
    Private _DimDDKatoikiaID As Object
    ''' <summary>
    ''' Read through CStr, so any stored value, numeric or not, comes back as text.
    ''' </summary>
    Private _Adt As Object
    Private _DimGenosGyn As Object
    ''' <summary>
    ''' Read through CLng. It keys DimCmbStatus, whose StatusDescr column matches the Status_Descr
    ''' field below.
    ''' </summary>
    Private _DimStatusID As Object
    Private _DimBathGamMale As Object
    Private _DimBathGamFemale As Object
    Private _DimGenosMother As Object
    ''' <summary>
    ''' Read through CStr. The query takes it straight from D.ToposBorn with no lookup join, so it
    ''' holds text and not an ID.
    ''' </summary>
    Private _ToposBorn As Object
    ''' <summary>
    ''' Read through CLng. It keys DimCmbFylo, the source of the FyloDescr column that matches
    ''' _DimFyloDescr.
    ''' </summary>
    Private _DimFyloID As Object
    Private _DimFyloDescr As Object
    Private _DimOikogStatID As Object
    ''' <summary>
    ''' Read through CStr even though it sits among the marriage IDs and year, so a stored 7 comes
    ''' back as the string "7".
    ''' </summary>
    Private _DimArMar As Object
    ''' <summary>
    ''' Read through CLng, like _EtosBorn, and tied to no date field.
    ''' </summary>
    Private _DimEtosMar As Object
    ''' <summary>
    ''' Read through CLng. It keys ListOta as LO_2 and through it ListNomos as LN_2, which feed
    ''' OtaMarDescr and DimOTAMar_NomosDescr.
    ''' </summary>
    Private _DimOTAMarID As Object
    ''' <summary>
    ''' Read through CLng. It keys ListDD as LD_2, the source of DDMarDescr.
    ''' </summary>
    Private _DimDDMarID As Object
    ''' <summary>
    ''' Read through CLng. Unlike the other DD IDs, its column in SelectStatement is an alias,
    ''' Dim_DDID, over a differently named table column.
    ''' </summary>
    Private _Dim_DDID As Object
    ''' <summary>
    ''' The description fields from here on are read through CStr. Each comes from a left outer
    ''' join, so its column is NULL whenever its ID is null or unmatched; if that arrives here as
    ''' DBNull.Value, the getter reads Nothing.
    ''' </summary>
    Private _Dim_DDDescr As Object
    Private _Kat_NomosDescr As Object
    Private _OtaMarDescr As Object
    Private _DDMarDescr As Object
    Private _DimOTAMar_NomosDescr As Object

    ''' <summary>
    ''' Each lookup in SelectStatement is a left outer join on one key, so each lookup key must be
    ''' unique in its table. Two ListJobs rows with the same JobID would return the same person
    ''' twice, once per description.
    ''' </summary>
    Private _JobDescr As Object
    Private _ThriskDescr As Object
    Private _IthagDescr As Object
    Private _PerioxhDescr As Object
    Private _OtaKatoikiaDescr As Object
    Private _DDKatoikiaDescr As Object
    Private _Status_Descr As Object

    ''' <summary>
    ''' This text has no leading SELECT and no WHERE or ORDER BY. A caller must put the SELECT
    ''' keyword in front and may add its own filter after the last join. It begins with a space, so
    ''' it can follow the keyword directly. It is Shared and not ReadOnly, so assigning to it
    ''' changes the query for every later user in the process.
    ''' </summary>
    Public Shared SelectStatement As String = " D.DimMainID, " & _
    "LTrim(D.ED_NeosArithMeridas) as DimMerida, " & _
    "D.DimMelos, D.DimEponymo, " & _
    "D.DimOnoma, " & _
    "D.DimEponFather, " & _
    "D.DimOnomaFather, " & _
    "D.DimEponMother, " & _
    "D.DimOnomaMother, " & _
    "D.DateBorn, D.EtosBorn, D.Adt, D.DimStreetName, D.DimPerioxhID, D.DimStreetNo, D.DimZipKatoik, D.DimArMar, D.DimEtosMar, D.DimOTAMarID, D.DimDDMarID, D.DimGenosGyn, D.DimStreetName, D.DimPerioxhID, D.DimStreetNo, D.DimZipKatoik, D.DimOtaKatoikiaID, D.DimDDKatoikiaID, D.DimJobID, D.IthagID, D.ThriskID, D.DimStatusID, D.DimBathGamMale, D.DimBathGamFemale, D.DimGenosMother, D.ToposBorn, D.DimFyloID, D.DimOikogStatID, DS.StatusDescr, " & _
    "LJ.JobDescr, " & _
    "LT.ThriskDescr, " & _
    "LI.IthagDescr, " & _
    "LO.OtaDescr as OtaKatoikiaDescr, " & _
    "LD.DDDescr as DDKatoikiaDescr, " & _
    "DP.DimPerioxhDescr as PerioxhDescr, " & _
    "LN.NomosDescr as Kat_NomosDescr, " & _
    "LO_2.OtaDescr as OtaMarDescr, " & _
    "LD_2.DDDescr as DDMarDescr, " & _
    "CF.FyloDescr, D.DimDiamerID as Dim_DDID, LD_3.DDDescr as Dim_DDDescr, " & _
     "LN_2.NomosDescr as DimOtaMar_NomosDescr " & _
    "from " & _
    "DimMain as D left outer join " & _
    "DimCmbStatus as DS on D.DimStatusID=DS.StatusID left outer join " & _
    "ListJobs as LJ on D.DimJobID=LJ.JobID left outer join " & _
    "ListThrisk as LT on D.ThriskID=LT.ThriskID left outer join " & _
    "DimListIthag as LI on D.IthagID=LI.IthagID left outer join " & _
    "ListOTA as LO on D.DimOTAKatoikiaID = LO.OTAID left outer join " & _
    "ListNomos as LN on LO.NomosID = LN.NomosID left outer join " & _
    "ListDD as LD on D.DimDDKatoikiaID = LD.DDID left outer join " & _
    "DimPerioxes as DP on D.DimPerioxhID = DP.DimPerioxhID left outer join " & _
    "ListOta as LO_2 on D.DimOTAMarID = LO_2.OTAID left outer join " & _
    "ListNomos as LN_2 on LO_2.NomosID = LN_2.NomosID left outer join " & _
    "ListDD as LD_2 on D.DimDDMarID = LD_2.DDID left outer join " & _
    "DimCmbFylo as CF on D.DimFyloID = CF.FyloID left outer join " & _
    "DimCmbOikogStat as CS on D.DimOikogStatID = CS.OikogStatID left outer join " & _
    "ListDD as LD_3 on D.DimDiamerID = LD_3.DDID"


    ''' <summary>
    ''' Every property follows this getter pattern. Nothing stays Nothing, anything else is
    ''' converted, and a failed conversion also returns Nothing, so a caller cannot tell "never set"
    ''' from "set to something unconvertible". DBNull.Value is not Nothing: it reaches the
    ''' conversion, throws InvalidCastException and is read back as Nothing.
    ''' </summary>
    Public Property DimMainID() As Object Implements IDimMain.DimMainID
        Get
            Dim RetVal As Object
            ' Is Nothing is a reference test, so a stored boxed 0 is not Nothing; it passes to
            ' CLng and reads back as 0.
            If _DimMainID Is Nothing Then
                RetVal = Nothing
            Else
                ' Only the conversion sits inside Try, and the stored field is never changed by a
                ' read. A failed read therefore leaves the record as it was, and the caller can
                ' store a better value and read again.
                Try
                    ' CLng rounds fractional input to the nearest whole number, with ties to even:
                    ' 12.5 gives 12 and 13.5 gives 14. A non-numeric string or a value outside the
                    ' Long range throws, and the getter returns Nothing. The result is a Long
                    ' boxed in Object.
                    RetVal = CLng(_DimMainID)
                Catch excErr As Exception
                    ' The catch takes every exception type, so an InvalidCastException from
                    ' non-numeric text and an OverflowException from a value past the Long range
                    ' both end here as Nothing.
                    RetVal = Nothing
                End Try
            End If
            ' RetVal is Nothing on both the unset and the failed path, so a caller must test for
            ' Nothing before unboxing the result to Long.
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            ' The setter stores the value unconverted and unchecked, so a bad value is accepted
            ' here and only shows up as Nothing on the next read. Stored values must themselves be
            ' serializable for the record to serialize.
            _DimMainID = Value
        End Set
    End Property

    ''' <summary>
    ''' The only property read through CDate. A successful read returns a Date boxed in Object.
    ''' </summary>
    Public Property DateBorn() As Object Implements IDimMain.DateBorn
        Get
            Dim RetVal As Object
            If _DateBorn Is Nothing Then
                RetVal = Nothing
            Else
                ' A stored number, such as a Long year, is neither a Date nor a String, so CDate
                ' throws and the getter returns Nothing.
                Try
                    ' CDate parses strings with the current culture, so "03/04/2000" can read as 3
                    ' April or 4 March depending on the machine. A value that is already a Date
                    ' passes through unchanged.
                    RetVal = CDate(_DateBorn)
                Catch excErr As Exception
                    ' An unparseable string such as "abc" ends here, with the same result as a
                    ' field that was never set.
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            ' The value is stored unconverted, so a date held as a string stays a string until
            ' read. The culture in force at read time, not at store time, decides how it parses.
            _DateBorn = Value
        End Set
    End Property

    ''' <summary>
    ''' Read through CStr. For a value that is already a String, CStr returns it unchanged,
    ''' including any leading or trailing spaces.
    ''' </summary>
    Public Property DimEponFather() As Object Implements IDimMain.DimEponFather
        Get
            Dim RetVal As Object
            If _DimEponFather Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    ' CStr formats numbers and dates with the current culture. It throws on
                    ' DBNull, which this getter turns into Nothing.
                    RetVal = CStr(_DimEponFather)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimEponFather = Value
        End Set
    End Property

    Public Property DimEponMother() As Object Implements IDimMain.DimEponMother
        Get
            Dim RetVal As Object
            If _DimEponMother Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DimEponMother)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimEponMother = Value
        End Set
    End Property

    ''' <summary>
    ''' Read through CStr, so a stored Boolean True reads back as the text "True" and not as
    ''' Nothing.
    ''' </summary>
    Public Property DimEponymo() As Object Implements IDimMain.DimEponymo
        Get
            Dim RetVal As Object
            If _DimEponymo Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DimEponymo)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimEponymo = Value
        End Set
    End Property

    ''' <summary>
    ''' The only CLng field among the person's name fields. A stored Decimal 4.5 reads as 4, because
    ''' ties go to the even number.
    ''' </summary>
    Public Property DimMelos() As Object Implements IDimMain.DimMelos
        Get
            Dim RetVal As Object
            If _DimMelos Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CLng(_DimMelos)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimMelos = Value
        End Set
    End Property

    ''' <summary>
    ''' The query fills this from ED_NeosArithMeridas through LTrim, so leading spaces are removed
    ''' but trailing spaces remain.
    ''' </summary>
    Public Property DimMerida() As Object Implements IDimMain.DimMerida
        Get
            Dim RetVal As Object
            If _DimMerida Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DimMerida)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimMerida = Value
        End Set
    End Property

    ''' <summary>
    ''' CStr accepts primitives, strings and dates. A stored object of a custom class with no
    ''' conversion to String makes it throw, so this reads Nothing even though the field is set.
    ''' </summary>
    Public Property DimOnoma() As Object Implements IDimMain.DimOnoma
        Get
            Dim RetVal As Object
            If _DimOnoma Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DimOnoma)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimOnoma = Value
        End Set
    End Property

    Public Property DimOnomaFather() As Object Implements IDimMain.DimOnomaFather
        Get
            Dim RetVal As Object
            If _DimOnomaFather Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DimOnomaFather)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimOnomaFather = Value
        End Set
    End Property

    Public Property DimOnomaMother() As Object Implements IDimMain.DimOnomaMother
        Get
            Dim RetVal As Object
            If _DimOnomaMother Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DimOnomaMother)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimOnomaMother = Value
        End Set
    End Property


    ''' <summary>
    ''' Read as text, so a value stored as the number 1234 comes back as "1234" and not as a Long.
    ''' </summary>
    Public Property Adt() As Object Implements IDimMain.Adt
        Get
            Dim RetVal As Object
            If _Adt Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_Adt)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _Adt = Value
        End Set
    End Property

    Public Property DimArMar() As Object Implements IDimMain.DimArMar
        Get
            Dim RetVal As Object
            If _DimArMar Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DimArMar)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimArMar = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this ID does not change DDKatoikiaDescr. Nothing in this class keeps an ID and its
    ''' description in step.
    ''' </summary>
    Public Property DimDDKatoikiaID() As Object Implements IDimMain.DimDDKatoikiaID
        Get
            Dim RetVal As Object
            If _DimDDKatoikiaID Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CLng(_DimDDKatoikiaID)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimDDKatoikiaID = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this ID leaves DDMarDescr as it was. The two match only if whatever fills the record
    ''' sets both.
    ''' </summary>
    Public Property DimDDMarID() As Object Implements IDimMain.DimDDMarID
        Get
            Dim RetVal As Object
            If _DimDDMarID Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CLng(_DimDDMarID)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimDDMarID = Value
        End Set
    End Property

    ''' <summary>
    ''' A fractional year is rounded without notice: a stored Decimal 1999.5 reads as 2000, since
    ''' ties go to the even number.
    ''' </summary>
    Public Property DimEtosMar() As Object Implements IDimMain.DimEtosMar
        Get
            Dim RetVal As Object
            If _DimEtosMar Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CLng(_DimEtosMar)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimEtosMar = Value
        End Set
    End Property

    ''' <summary>
    ''' Read through CStr. A stored Date whose time part is zero is formatted as a date alone, in
    ''' the current culture.
    ''' </summary>
    Public Property DimGenosGyn() As Object Implements IDimMain.DimGenosGyn
        Get
            Dim RetVal As Object
            If _DimGenosGyn Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DimGenosGyn)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimGenosGyn = Value
        End Set
    End Property

    Public Property DimGenosMother() As Object Implements IDimMain.DimGenosMother
        Get
            Dim RetVal As Object
            If _DimGenosMother Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DimGenosMother)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimGenosMother = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing here ties this ID to Status_Descr. Changing the ID leaves the description text as it
    ''' was.
    ''' </summary>
    Public Property DimStatusID() As Object Implements IDimMain.DimStatusID

        Get
            Dim RetVal As Object
            If _DimStatusID Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CLng(_DimStatusID)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimStatusID = Value
        End Set
    End Property

    ''' <summary>
    ''' Read through CStr, not CLng, so a stored 2 comes back as the string "2". A caller comparing
    ''' it with a number must convert it first.
    ''' </summary>
    Public Property DimBathGamMale() As Object Implements IDimMain.DimBathGamMale

        Get
            Dim RetVal As Object
            If _DimBathGamMale Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DimBathGamMale)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimBathGamMale = Value
        End Set
    End Property

    ''' <summary>
    ''' Follows DimBathGamMale: read as text, with the same Nothing results for an unset field and
    ''' for a failed conversion.
    ''' </summary>
    Public Property DimBathGamFemale() As Object Implements IDimMain.DimBathGamFemale

        Get
            Dim RetVal As Object
            If _DimBathGamFemale Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DimBathGamFemale)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimBathGamFemale = Value
        End Set
    End Property

    Public Property ToposBorn() As Object Implements IDimMain.ToposBorn

        Get
            Dim RetVal As Object
            If _ToposBorn Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_ToposBorn)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _ToposBorn = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing here ties this ID to DimFyloDescr, so setting one leaves the other as it was.
    ''' </summary>
    Public Property DimFyloID() As Object Implements IDimMain.DimFyloID

        Get
            Dim RetVal As Object
            If _DimFyloID Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CLng(_DimFyloID)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimFyloID = Value
        End Set
    End Property

    ''' <summary>
    ''' The query returns this as FyloDescr from DimCmbFylo, without the Dim prefix.
    ''' </summary>
    Public Property DimFyloDescr() As Object Implements IDimMain.DimFyloDescr

        Get
            Dim RetVal As Object
            If _DimFyloDescr Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DimFyloDescr)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimFyloDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' A stored Decimal above the Long maximum, 9223372036854775807, makes CLng throw
    ''' OverflowException, which the catch turns into Nothing.
    ''' </summary>
    Public Property DimOikogStatID() As Object Implements IDimMain.DimOikogStatID

        Get
            Dim RetVal As Object
            If _DimOikogStatID Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CLng(_DimOikogStatID)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimOikogStatID = Value
        End Set
    End Property

    ''' <summary>
    ''' The query returns this as column IthagID, without the Dim prefix.
    ''' </summary>
    Public Property DimIthagID() As Object Implements IDimMain.DimIthagID
        Get
            Dim RetVal As Object
            If _DimIthagID Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CLng(_DimIthagID)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimIthagID = Value
        End Set
    End Property

    ''' <summary>
    ''' CLng also reads the language's hex form, so a stored string "&amp;H10" reads back as 16.
    ''' </summary>
    Public Property DimJobID() As Object Implements IDimMain.DimJobID
        Get
            Dim RetVal As Object
            If _DimJobID Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CLng(_DimJobID)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimJobID = Value
        End Set
    End Property

    ''' <summary>
    ''' Clearing this ID to Nothing does not clear OtaKatoikiaDescr or Kat_NomosDescr; those keep
    ''' whatever was last stored in them.
    ''' </summary>
    Public Property DimOtaKatoikiaID() As Object Implements IDimMain.DimOtaKatoikiaID
        Get
            Dim RetVal As Object
            If _DimOtaKatoikiaID Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CLng(_DimOtaKatoikiaID)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimOtaKatoikiaID = Value
        End Set
    End Property

    ''' <summary>
    ''' This is the marriage counterpart of DimOtaKatoikiaID. It is stored separately, so the two
    ''' may hold different IDs.
    ''' </summary>
    Public Property DimOTAMarID() As Object Implements IDimMain.DimOTAMarID
        Get
            Dim RetVal As Object
            If _DimOTAMarID Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CLng(_DimOTAMarID)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimOTAMarID = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing here ties this ID to PerioxhDescr; each is set and read on its own.
    ''' </summary>
    Public Property DimPerioxhID() As Object Implements IDimMain.DimPerioxhID
        Get
            Dim RetVal As Object
            If _DimPerioxhID Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CLng(_DimPerioxhID)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimPerioxhID = Value
        End Set
    End Property

    ''' <summary>
    ''' Read through CStr with no trimming, so any spaces stored with the name come back with it.
    ''' </summary>
    Public Property DimStreetName() As Object Implements IDimMain.DimStreetName
        Get
            Dim RetVal As Object
            If _DimStreetName Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DimStreetName)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimStreetName = Value
        End Set
    End Property

    ''' <summary>
    ''' This is read as text, not through CLng, so values containing letters or separators are kept
    ''' as stored.
    ''' </summary>
    Public Property DimStreetNo() As Object Implements IDimMain.DimStreetNo
        Get
            Dim RetVal As Object
            If _DimStreetNo Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DimStreetNo)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimStreetNo = Value
        End Set
    End Property

    ''' <summary>
    ''' The query returns this as column ThriskID, without the Dim prefix.
    ''' </summary>
    Public Property DimThriskID() As Object Implements IDimMain.DimThriskID
        Get
            Dim RetVal As Object
            If _DimThriskID Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CLng(_DimThriskID)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimThriskID = Value
        End Set
    End Property

    ''' <summary>
    ''' This is read as text. Leading zeros survive only if the stored value is itself text; a
    ''' numeric stored value has already lost them.
    ''' </summary>
    Public Property DimZipKatoik() As Object Implements IDimMain.DimZipKatoik
        Get
            Dim RetVal As Object
            If _DimZipKatoik Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DimZipKatoik)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimZipKatoik = Value
        End Set
    End Property

    ''' <summary>
    ''' Read through CLng even when DateBorn holds a full date. No year is derived from DateBorn
    ''' here, and none is written back to it.
    ''' </summary>
    Public Property EtosBorn() As Object Implements IDimMain.EtosBorn
        Get
            Dim RetVal As Object
            If _EtosBorn Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CLng(_EtosBorn)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _EtosBorn = Value
        End Set
    End Property


    ''' <summary>
    ''' The query fills this column from ListDD as LD under the alias DDKatoikiaDescr. A stored
    ''' DBNull.Value from an unmatched join reads back as Nothing, not as DBNull.
    ''' </summary>
    Public Property DDKatoikiaDescr() As Object Implements IDimMain.DDKatoikiaDescr
        Get
            Dim RetVal As Object
            If _DDKatoikiaDescr Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DDKatoikiaDescr)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DDKatoikiaDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' The query returns this from DimListIthag, keyed by the column IthagID, which matches
    ''' DimIthagID.
    ''' </summary>
    Public Property IthagDescr() As Object Implements IDimMain.IthagDescr
        Get
            Dim RetVal As Object
            If _IthagDescr Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_IthagDescr)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _IthagDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' The query returns this from ListJobs, keyed by DimJobID. Each duplicated JobID in that table
    ''' would repeat the person's row.
    ''' </summary>
    Public Property JobDescr() As Object Implements IDimMain.JobDescr
        Get
            Dim RetVal As Object
            If _JobDescr Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_JobDescr)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _JobDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' The query returns this from ListOTA as LO under the alias OtaKatoikiaDescr. It shares that
    ''' join with Kat_NomosDescr.
    ''' </summary>
    Public Property OtaKatoikiaDescr() As Object Implements IDimMain.OtaKatoikiaDescr
        Get
            Dim RetVal As Object
            If _OtaKatoikiaDescr Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_OtaKatoikiaDescr)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _OtaKatoikiaDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' The query returns this as PerioxhDescr, aliased from DimPerioxhDescr in DimPerioxes.
    ''' </summary>
    Public Property PerioxhDescr() As Object Implements IDimMain.PerioxhDescr
        Get
            Dim RetVal As Object
            If _PerioxhDescr Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_PerioxhDescr)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _PerioxhDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' The query returns this from ListThrisk, keyed by the column ThriskID, which matches
    ''' DimThriskID.
    ''' </summary>
    Public Property ThriskDescr() As Object Implements IDimMain.ThriskDescr
        Get
            Dim RetVal As Object
            If _ThriskDescr Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_ThriskDescr)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _ThriskDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' The query returns this as StatusDescr, with no underscore, from DimCmbStatus.
    ''' </summary>
    Public Property Status_Descr() As Object Implements IDimMain.Status_Descr
        Get
            Dim RetVal As Object
            If _Status_Descr Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_Status_Descr)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _Status_Descr = Value
        End Set
    End Property

    ''' <summary>
    ''' The query fills this from D.DimDiamerID. Its description, Dim_DDDescr, is a third ListDD
    ''' join (LD_3), separate from the residence and marriage DD lookups.
    ''' </summary>
    Public Property Dim_DDID() As Object Implements IDimMain.Dim_DDID
        Get
            Dim RetVal As Object
            If _Dim_DDID Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CLng(_Dim_DDID)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _Dim_DDID = Value
        End Set
    End Property

    ''' <summary>
    ''' The query returns this from ListDD as LD_3, the third ListDD join, keyed by the same column
    ''' that fills Dim_DDID.
    ''' </summary>
    Public Property Dim_DDDescr() As Object Implements IDimMain.Dim_DDDescr
        Get
            Dim RetVal As Object
            If _Dim_DDDescr Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_Dim_DDDescr)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _Dim_DDDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' This comes through the residence OTA (DimOtaKatoikiaID, then ListOTA, then ListNomos). It is
    ''' Nothing whenever that OTA ID is null or unmatched, even if the DD ID is set.
    ''' </summary>
    Public Property Kat_NomosDescr() As Object Implements IDimMain.Kat_NomosDescr
        Get
            Dim RetVal As Object
            If _Kat_NomosDescr Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_Kat_NomosDescr)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _Kat_NomosDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' These use the same ListOTA and ListDD tables as the residence descriptions, joined a second
    ''' time as LO_2 and LD_2 and keyed by the marriage IDs instead.
    ''' </summary>
    Public Property OtaMarDescr() As Object Implements IDimMain.OtaMarDescr
        Get
            Dim RetVal As Object
            If _OtaMarDescr Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_OtaMarDescr)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _OtaMarDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' The query returns this from ListDD as LD_2, keyed by DimDDMarID. It is Nothing-valued when
    ''' that ID is null or unmatched and DBNull was stored.
    ''' </summary>
    Public Property DDMarDescr() As Object Implements IDimMain.DDMarDescr
        Get
            Dim RetVal As Object
            If _DDMarDescr Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DDMarDescr)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DDMarDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' This comes through the marriage OTA (DimOTAMarID, then ListOTA as LO_2, then ListNomos as
    ''' LN_2). It is Nothing whenever that OTA ID is null or unmatched. The query alias is spelled
    ''' DimOtaMar_NomosDescr.
    ''' </summary>
    Public Property DimOTAMar_NomosDescr() As Object Implements IDimMain.DimOTAMar_NomosDescr
        Get
            Dim RetVal As Object
            If _DimOTAMar_NomosDescr Is Nothing Then
                RetVal = Nothing
            Else
                Try
                    RetVal = CStr(_DimOTAMar_NomosDescr)
                Catch excErr As Exception
                    RetVal = Nothing
                End Try
            End If
            Return RetVal
        End Get
        Set(ByVal Value As Object)
            _DimOTAMar_NomosDescr = Value
        End Set
    End Property


    ''' <summary>
    ''' Fields already default to Nothing. After construction every getter returns Nothing until its
    ''' setter is called.
    ''' </summary>
    Public Sub New()
        ' A formatter that honours Serializable restores these fields from the stream without
        ' running this constructor, so any setup placed here does not run for a deserialized
        ' record.
        _DimMainID = Nothing
        _DateBorn = Nothing
        _DimEponFather = Nothing
        _DimEponMother = Nothing
        _DimEponymo = Nothing
        _DimMelos = Nothing
        _DimMerida = Nothing
        _DimOnoma = Nothing
        _DimOnomaFather = Nothing
        _DimOnomaMother = Nothing
        ' The assignments do not follow the declaration order. Each field already defaults to
        ' Nothing, so leaving one out of this list would change nothing.
        _Status_Descr = Nothing
        _PerioxhDescr = Nothing
        _ThriskDescr = Nothing
        _OtaKatoikiaDescr = Nothing
        _JobDescr = Nothing
        _IthagDescr = Nothing
        _DDKatoikiaDescr = Nothing

        _Adt = Nothing
        _DimArMar = Nothing
        _DimDDKatoikiaID = Nothing
        _DimDDMarID = Nothing
        _DimEtosMar = Nothing
        _DimGenosGyn = Nothing
        _DimIthagID = Nothing
        _DimJobID = Nothing
        _DimOtaKatoikiaID = Nothing
        _DimOTAMarID = Nothing
        _DimPerioxhID = Nothing
        _DimStreetName = Nothing
        _DimStreetNo = Nothing
        _DimThriskID = Nothing
        _DimZipKatoik = Nothing
        _EtosBorn = Nothing

        ' The Nomos and marriage descriptions are reset apart from the residence descriptions
        ' above, with the same result: each reads Nothing until set.
        _Kat_NomosDescr = Nothing
        _OtaMarDescr = Nothing
        _DDMarDescr = Nothing

        _DimStatusID = Nothing
        _DimBathGamMale = Nothing
        _DimBathGamFemale = Nothing
        _DimGenosMother = Nothing

        _ToposBorn = Nothing
        _DimFyloID = Nothing
        _DimFyloDescr = Nothing

        _DimOikogStatID = Nothing

        ' All 47 instance fields appear in this constructor exactly once, and none is given a
        ' value other than Nothing.
        _Dim_DDID = Nothing
        _Dim_DDDescr = Nothing
        _DimOTAMar_NomosDescr = Nothing

    End Sub

End Class
