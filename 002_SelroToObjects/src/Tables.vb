' Maps rows from several database tables onto serializable objects, each paired with a typed
' collection built on CollectionBase. Every entity class keeps each column in a private Object
' field and has a Shared SelectStatement whose column list must line up with its properties. A
' loader fills the properties through their setters, and readers get the value back converted to
' the column's type, or Nothing. Each value has an _IsNull property, and a getter checks it before
' converting, so an unset value never reaches the conversion. The collections hold those entities
' for callers and turn them into arrays.
Imports System.Data.SqlTypes
Imports SelroTo.Interfaces
Imports System.Data.SqlClient

#Region "OTA objects"


#Region " OTA "

''' <summary>
''' One local-authority row read through Ota.SelectStatement, which exposes ten values through IOta.
''' Each value is stored untyped so the same field can hold Nothing or whatever the loader passes.
''' The value is converted only on read.
''' </summary>
<Serializable()> _
Public Class Ota
    Implements IOta

    ''' <summary>
    ''' The fields are typed Object rather than Long, Boolean or String so that Nothing can mark a
    ''' missing value. Only Nothing counts as missing, so a loader must store Nothing and not
    ''' DBNull.Value; the getters would pass DBNull.Value to CLng, CBool or CStr, which cannot
    ''' convert it.
    ''' </summary>
    Private _OtaID As Object
    Private _IsDimos As Object
    Private _OtaDescr As Object
    Private _NomosID As Object
    Private _NomarxID As Object
    Private _OtaPopul As Object
    Private _IsSpecialGardetro As Object
    Private _Kod_Eklog As Object
    Private _NomosDescr As Object
    Private _NomarxDescr As Object

    ''' <summary>
    ''' Runs every value through its setter with Nothing, so a fresh instance reports True from each
    ''' _IsNull property until the loader assigns a column.
    ''' </summary>
    Public Sub New()
        OtaID = Nothing
        IsDimos = Nothing
        OtaDescr = Nothing
        NomosID = Nothing
        NomarxID = Nothing
        OtaPopul = Nothing
        IsSpecialGardetro = Nothing
        Kod_Eklog = Nothing
        NomosDescr = Nothing
        NomarxDescr = Nothing
    End Sub

    ''' <summary>
    ''' The text starts at the column list and has no SELECT keyword, so whoever runs it must put
    ''' SELECT in front, and can append WHERE or ORDER BY after the closing parenthesis. The CASE
    ''' adds a fixed suffix to OtaDescr only when Kal_ID starts with 9 and is exactly 12 characters
    ''' long. A 12-character Kal_ID starting with 9 gets the suffix; an 11-character one, or one
    ''' starting with 8, keeps the plain description. Both joins are LEFT OUTER, so a row with no
    ''' matching Nomos or Nomarxia row is still returned with empty description columns.
    ''' </summary>
    Public Shared SelectStatement As String = "T1.OtaID, " & _
         "T1.IsDimos, case when left(T1.Kal_ID, 1) = 9 and len(T1.Kal_ID) = 12 Then T1.OtaDescr + ' (ΚΑΛ)' Else T1.OtaDescr End as OtaDescr, T1.NomosID, " & _
         "T1.NomarxID, T1.OtaPopul, " & _
         "T1.IsSpecialGardetro, T1.Kod_Eklog, " & _
         "T2.NomosDescr, T3." & Tables_Var.NomarxDescr & " FROM ((" & Tables_Var.ListOta & " T1 LEFT OUTER JOIN " & Tables_Var.ListNomos & " T2 ON T1.NomosID=T2.NomosID) LEFT OUTER JOIN " & _
         Tables_Var.ListNomarxia & " T3 ON T1.NomarxID=T3." & Tables_Var.NomarxID & ")"

    ''' <summary>
    ''' Each _IsNull property tests the raw field for Nothing, with no conversion. Callers can
    ''' therefore check for a missing value without risking a cast error.
    ''' </summary>
    Public ReadOnly Property OtaID_IsNull() As Boolean Implements IOta.OtaID_IsNull
        Get
            Return _OtaID Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing for an unset field, and otherwise a Long. A stored Integer 42 or String "42"
    ''' both come back as Long 42, and a non-numeric string makes CLng throw.
    ''' </summary>
    Public Property OtaID() As Object Implements IOta.OtaID
        Get
            If OtaID_IsNull Then
                Return Nothing
            End If
            Return CLng(_OtaID)
        End Get
        Set(ByVal Value As Object)
            _OtaID = Value
        End Set
    End Property

    Public ReadOnly Property IsDimos_IsNull() As Boolean Implements IOta.IsDimos_IsNull
        Get
            Return _IsDimos Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' CBool turns a stored 0 into False and any other number into True. The strings "True" and
    ''' "False" convert by name, and other text throws.
    ''' </summary>
    Public Property IsDimos() As Object Implements IOta.IsDimos
        Get
            If IsDimos_IsNull Then
                Return Nothing
            End If
            Return CBool(_IsDimos)
        End Get
        Set(ByVal Value As Object)
            _IsDimos = Value
        End Set
    End Property

    Public ReadOnly Property OtaDescr_IsNull() As Boolean Implements IOta.OtaDescr_IsNull
        Get
            Return _OtaDescr Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' The value read back is the column produced by the CASE in SelectStatement, so it may already
    ''' carry the suffix added there.
    ''' </summary>
    Public Property OtaDescr() As Object Implements IOta.OtaDescr
        Get
            If OtaDescr_IsNull Then
                Return Nothing
            End If
            ' CStr also converts non-string values, so a stored number 5 comes back as "5".
            Return CStr(_OtaDescr)
        End Get
        Set(ByVal Value As Object)
            _OtaDescr = Value
        End Set
    End Property

    Public ReadOnly Property NomosID_IsNull() As Boolean Implements IOta.NomosID_IsNull
        Get
            Return _NomosID Is Nothing
        End Get
    End Property

    Public Property NomosID() As Object Implements IOta.NomosID
        Get
            If NomosID_IsNull Then
                Return Nothing
            End If
            Return CLng(_NomosID)
        End Get
        Set(ByVal Value As Object)
            _NomosID = Value
        End Set
    End Property

    Public ReadOnly Property NomarxID_IsNull() As Boolean Implements IOta.NomarxID_IsNull
        Get
            Return _NomarxID Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' SelectStatement uses this value as the join key to the Nomarxia table, through the key
    ''' column named by Tables_Var.NomarxID.
    ''' </summary>
    Public Property NomarxID() As Object Implements IOta.NomarxID
        Get
            If NomarxID_IsNull Then
                Return Nothing
            End If
            Return CLng(_NomarxID)
        End Get
        Set(ByVal Value As Object)
            _NomarxID = Value
        End Set
    End Property

    Public ReadOnly Property OtaPopul_IsNull() As Boolean Implements IOta.OtaPopul_IsNull
        Get
            Return _OtaPopul Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Read back as a Long, so a population value beyond the Integer range still converts.
    ''' </summary>
    Public Property OtaPopul() As Object Implements IOta.OtaPopul
        Get
            If OtaPopul_IsNull Then
                Return Nothing
            End If
            Return CLng(_OtaPopul)
        End Get
        Set(ByVal Value As Object)
            _OtaPopul = Value
        End Set
    End Property

    Public ReadOnly Property IsSpecialGardetro_IsNull() As Boolean Implements IOta.IsSpecialGardetro_IsNull
        Get
            Return _IsSpecialGardetro Is Nothing
        End Get
    End Property

    Public Property IsSpecialGardetro() As Object Implements IOta.IsSpecialGardetro
        Get
            If IsSpecialGardetro_IsNull Then
                Return Nothing
            End If
            Return CBool(_IsSpecialGardetro)
        End Get
        Set(ByVal Value As Object)
            _IsSpecialGardetro = Value
        End Set
    End Property

    Public ReadOnly Property Kod_Eklog_IsNull() As Boolean Implements IOta.Kod_Eklog_IsNull
        Get
            Return _Kod_Eklog Is Nothing
        End Get
    End Property

    Public Property Kod_Eklog() As Object Implements IOta.Kod_Eklog
        Get
            If Kod_Eklog_IsNull Then
                Return Nothing
            End If
            Return CStr(_Kod_Eklog)
        End Get
        Set(ByVal Value As Object)
            _Kod_Eklog = Value
        End Set
    End Property

    Public ReadOnly Property NomosDescr_IsNull() As Boolean Implements IOta.NomosDescr_IsNull
        Get
            Return _NomosDescr Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Comes from the T2 column of the left join, so it is present only when the row's NomosID
    ''' matched a Nomos row.
    ''' </summary>
    Public Property NomosDescr() As Object Implements IOta.NomosDescr
        Get
            If NomosDescr_IsNull Then
                Return Nothing
            End If
            Return CStr(_NomosDescr)
        End Get
        Set(ByVal Value As Object)
            _NomosDescr = Value
        End Set
    End Property

    Public ReadOnly Property NomarxDescr_IsNull() As Boolean Implements IOta.NomarxDescr_IsNull
        Get
            Return _NomarxDescr Is Nothing
        End Get
    End Property

    Public Property NomarxDescr() As Object Implements IOta.NomarxDescr
        Get
            If NomarxDescr_IsNull Then
                Return Nothing
            End If
            Return CStr(_NomarxDescr)
        End Get
        Set(ByVal Value As Object)
            _NomarxDescr = Value
        End Set
    End Property

End Class

''' <summary>
''' Typed list of Ota. Add and Insert go through the List property of CollectionBase, so any
''' OnInsert and OnValidate hooks run, though none are overridden here.
''' </summary>
<Serializable()> _
Public Class OtaCollection
    Inherits CollectionBase

    ''' <summary>
    ''' CType throws if the slot holds something other than an Ota. An index outside 0 to Count-1
    ''' makes the underlying list throw ArgumentOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As Ota
        Get
            Return CType(List(index), Ota)
        End Get
    End Property

    Public Sub Add(ByVal item As Ota)
        List.Add(item)
    End Sub

    ''' <summary>
    ''' Inserting at an index equal to Count appends, and any larger index throws.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal item As Ota)
        List.Insert(index, item)
    End Sub

    ''' <summary>
    ''' The array bound is Count-1, so an empty collection gives Dim arr(-1), a zero-length array,
    ''' and the loop body never runs. With 3 items the bound is 2 and slots 0 to 2 are filled. The
    ''' array is new, but it holds the same Ota objects as the collection.
    ''' </summary>
    Public Function ToArray() As Ota()
        Dim arr(Count - 1) As Ota
        Dim i As Int32
        For i = 0 To Count - 1
            arr(i) = Item(i)
        Next
        Return arr
    End Function
End Class

'   ota_params

<Serializable()> _
 Public Class Ota_Params
    Implements IOTA_Params

    ''' <summary>
    ''' Values of one row of selroto_params, plus the description columns pulled in by its two
    ''' joins. TorlafenKeys has no column of its own here.
    ''' </summary>
    Private _Ota_IsDimos As Object
    Private _Ota_Text As Object
    Private _Ota_Name As Object
    Private _Ota_Name_Gen As Object
    Private _Ota_Nomarxia As Object
    Private _Ota_Perifereia As Object
    Private _Ota_DD_ID As Object
    Private _Ota_ID As Object
    Private _TorlafenKeys As Object
    Private _OtaDescr As Object
    Private _OtaDDDescr As Object

    ''' <summary>
    ''' Like Ota.SelectStatement, this starts at the column list and needs SELECT in front. The two
    ''' LEFT JOINs keep every selroto_params row, even when Ota_ID or Ota_DD_ID has no match.
    ''' T2.otadescr here is the raw column, without the suffix that Ota.SelectStatement adds.
    ''' </summary>
    Public Shared SelectStatement As String = " T1.OTA_IsDimos, T1.OTA_Text, T1.OTA_Name, T1.OTA_Name_Gen, T1.OTA_Nomarxia, " & _
                           "T1.OTA_Perifereia, T1.OTA_DD_ID,T3.DDDescr, T1.OTA_ID,T2.otadescr from (" & _
                           "selroto_params T1 left join " & Tables_Var.ListOta & " T2 on T1.Ota_ID=T2.OtaID) left join " & Tables_Var.ListDD & " T3 on T1.Ota_DD_ID=T3.DDID"

    Public ReadOnly Property Ota_IsDImos_IsNull() As Boolean Implements IOTA_Params.Ota_IsDImos_IsNull
        Get
            Return _Ota_IsDimos Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' CBool follows the same rules as Ota.IsDimos: zero is False, any other number is True, and
    ''' text converts only from "True" or "False".
    ''' </summary>
    Public Property Ota_IsDimos() As Object Implements IOta_Params.Ota_IsDimos
        Get
            If Ota_IsDImos_IsNull Then
                Return Nothing
            End If
            Return CBool(_Ota_IsDimos)
        End Get
        Set(ByVal Value As Object)
            _Ota_IsDimos = Value
        End Set
    End Property

    Public ReadOnly Property Ota_Text_IsNull() As Boolean Implements IOTA_Params.Ota_Text_IsNull
        Get
            Return _Ota_Text Is Nothing
        End Get
    End Property

    Public Property Ota_Text() As Object Implements IOta_Params.Ota_Text
        Get
            If Ota_Text_IsNull Then
                Return Nothing
            End If
            Return CStr(_Ota_Text)
        End Get
        Set(ByVal Value As Object)
            ' VB names are case-insensitive, so _Ota_text is the same field as _Ota_Text declared
            ' above.
            _Ota_text = Value
        End Set
    End Property


    Public ReadOnly Property Ota_Name_IsNull() As Boolean Implements IOTA_Params.Ota_Name_IsNull
        Get
            Return _Ota_Name Is Nothing
        End Get
    End Property

    Public Property Ota_Name() As Object Implements IOta_Params.Ota_Name
        Get
            If Ota_Name_IsNull Then
                Return Nothing
            End If
            Return CStr(_Ota_Name)
        End Get
        Set(ByVal Value As Object)
            _Ota_Name = Value
        End Set
    End Property


    Public ReadOnly Property Ota_Name_Gen_IsNull() As Boolean Implements IOTA_Params.Ota_Name_Gen_IsNull
        Get
            Return _Ota_Name_Gen Is Nothing
        End Get
    End Property

    Public Property Ota_Name_Gen() As Object Implements IOta_Params.Ota_Name_Gen
        Get
            If Ota_Name_Gen_IsNull Then
                Return Nothing
            End If
            Return CStr(_Ota_Name_Gen)
        End Get
        Set(ByVal Value As Object)
            _Ota_Name_Gen = Value
        End Set
    End Property


    Public ReadOnly Property Ota_Nomarxia_IsNull() As Boolean Implements IOTA_Params.Ota_Nomarxia_IsNull
        Get
            Return _Ota_Nomarxia Is Nothing
        End Get
    End Property

    Public Property Ota_Nomarxia() As Object Implements IOta_Params.Ota_Nomarxia
        Get
            If Ota_Nomarxia_IsNull Then
                Return Nothing
            End If
            Return CStr(_Ota_Nomarxia)
        End Get
        Set(ByVal Value As Object)
            _Ota_Nomarxia = Value
        End Set
    End Property


    Public ReadOnly Property Ota_Perifereia_IsNull() As Boolean Implements IOTA_Params.Ota_Perifereia_IsNull
        Get
            Return _Ota_Perifereia Is Nothing
        End Get
    End Property

    Public Property Ota_Perifereia() As Object Implements IOta_Params.Ota_Perifereia
        Get
            If Ota_Perifereia_IsNull Then
                Return Nothing
            End If
            Return CStr(_Ota_Perifereia)
        End Get
        Set(ByVal Value As Object)
            _Ota_Perifereia = Value
        End Set
    End Property


    Public ReadOnly Property Ota_DD_ID_IsNull() As Boolean Implements IOTA_Params.Ota_DD_ID_IsNull
        Get
            Return _Ota_DD_ID Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Converted with CInt, so the stored value must fit in an Integer, from -2147483648 to
    ''' 2147483647. A value of 3000000000 makes CInt throw OverflowException.
    ''' </summary>
    Public Property Ota_DD_ID() As Object Implements IOta_Params.Ota_DD_ID
        Get
            If Ota_DD_ID_IsNull Then
                Return Nothing
            End If
            Return CInt(_Ota_DD_ID)
        End Get
        Set(ByVal Value As Object)
            _Ota_DD_ID = Value
        End Set
    End Property

    Public ReadOnly Property Ota_ID_IsNull() As Boolean Implements IOTA_Params.Ota_ID_IsNull
        Get
            Return _Ota_ID Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' This is the key that SelectStatement joins to the Ota list's OtaID. Ota.OtaID reads back as
    ''' a Long, but this reads back as an Integer, so the same id above the Integer range converts
    ''' in Ota but throws here.
    ''' </summary>
    Public Property Ota_ID() As Object Implements IOta_Params.Ota_ID
        Get
            If Ota_ID_IsNull Then
                Return Nothing
            End If
            Return CInt(_Ota_ID)
        End Get
        Set(ByVal Value As Object)
            _Ota_ID = Value
        End Set
    End Property

    Public ReadOnly Property OtaDescr_IsNull() As Boolean Implements IOTA_Params.OtaDescr_IsNull
        Get
            Return _OtaDescr Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' The select list offers T2.otadescr from the join on Ota_ID, which is present only when a
    ''' matching Ota row exists.
    ''' </summary>
    Public Property OtaDescr() As Object Implements IOta_Params.OtaDescr
        Get
            If OtaDescr_IsNull Then
                Return Nothing
            End If
            Return CStr(_OtaDescr)
        End Get
        Set(ByVal Value As Object)
            _OtaDescr = Value
        End Set
    End Property

    Public ReadOnly Property OtaDDDescr_IsNull() As Boolean Implements IOTA_Params.OtaDDDescr_IsNull
        Get
            Return _OtaDDDescr Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' The select list offers T3.DDDescr from the join on Ota_DD_ID = DDID, which is present only
    ''' when a matching row exists.
    ''' </summary>
    Public Property OtaDDDescr() As Object Implements IOta_Params.OtaDDDescr
        Get
            If OtaDDDescr_IsNull Then
                Return Nothing
            End If
            Return CStr(_OtaDDDescr)
        End Get
        Set(ByVal Value As Object)
            _OtaDDDescr = Value
        End Set
    End Property

    Public ReadOnly Property TorlafenKeys_IsNull() As Boolean Implements IOTA_Params.TorlafenKeys_IsNull
        Get
            Return _TorlafenKeys Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' TorlafenKeys is not in SelectStatement and not reset in the constructor. Loading through
    ''' the column list never fills it, so it stays Nothing unless a caller sets it.
    ''' </summary>
    Public Property TorlafenKeys() As Object Implements IOta_Params.TorlafenKeys
        Get
            If TorlafenKeys_IsNull Then
                Return Nothing
            End If
            Return CBool(_TorlafenKeys)
        End Get
        Set(ByVal Value As Object)
            _TorlafenKeys = Value
        End Set
    End Property

    ''' <summary>
    ''' Resets every value but TorlafenKeys to Nothing.
    ''' </summary>
    Public Sub New()
        Ota_IsDimos = Nothing
        Ota_Name = Nothing
        Ota_Name_Gen = Nothing
        Ota_Nomarxia = Nothing
        Ota_Perifereia = Nothing
        Ota_Text = Nothing
        Ota_DD_ID = Nothing
        Ota_ID = Nothing
        OtaDDDescr = Nothing
        OtaDescr = Nothing
    End Sub

End Class

''' <summary>
''' Typed list of Ota_Params with the same Item, Add, Insert and ToArray behaviour as OtaCollection.
''' </summary>
<Serializable()> _
 Public Class OtaParamsCollection
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As Ota_Params
        Get
            Return CType(List(index), Ota_Params)
        End Get
    End Property

    Public Sub Add(ByVal item As Ota_Params)
        List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As Ota_Params)
        List.Insert(index, item)
    End Sub

    Public Function ToArray() As Ota_Params()
        ' An empty collection yields a zero-length array, because the bound Count-1 is -1.
        Dim arr(Count - 1) As Ota_Params
        Dim i As Int32
        For i = 0 To Count - 1
            arr(i) = Item(i)
        Next
        Return arr
    End Function
End Class


#End Region

#End Region

''' <summary>
''' A plain pair of public string fields with no conversion or null tracking, unlike the entity
''' classes around it.
''' </summary>
Public Class ParamValue
    Public Name As String
    Public Value As String
End Class

''' <summary>
''' One report definition from Torlafen_Reports. SQLQuery holds query text as a string; this
''' class only stores it.
''' </summary>
<Serializable()> _
Public Class Report
    Implements IReport

    ''' <summary>
    ''' Object-typed storage, following the same Nothing-means-missing rule as the Ota fields.
    ''' </summary>
    Private _ReportID As Object
    Private _ReportTitle As Object
    Private _SQLQuery As Object
    Private _ReportType As Object
    Private _Sequence As Object
    Private _ReportFileName As Object
    Private _ReportCategory As Object

    ''' <summary>
    ''' This string already ends in its FROM clause, with no WHERE or ORDER BY. Callers choose rows
    ''' and sort, for example by Sequence, by appending to it after adding SELECT in front.
    ''' </summary>
    Public Shared SelectStatement As String = "T1.ReportID, T1.ReportTitle, T1.SQLQuery, T1.ReportType, T1.Sequence, T1.ReportFileName, T1.ReportCategory FROM Torlafen_Reports T1"

    ''' <summary>
    ''' Leaves all seven values unset, so every _IsNull property reports True.
    ''' </summary>
    Public Sub New()
        ReportID = Nothing
        ReportTitle = Nothing
        ReportType = Nothing
        Sequence = Nothing
        SQLQuery = Nothing
        ReportFileName = Nothing
        ReportCategory = Nothing
    End Sub

    ''' <summary>
    ''' Read back as an Integer, so a stored value outside the Integer range throws on read, not
    ''' when it is set.
    ''' </summary>
    Public Property ReportID() As Object Implements IReport.ReportID
        Get
            If ReportID_IsNull Then
                Return Nothing
            End If
            Return CInt(_ReportID)
        End Get
        Set(ByVal Value As Object)
            _ReportID = Value
        End Set
    End Property

    Public ReadOnly Property ReportID_IsNull() As Boolean Implements IReport.ReportID_IsNull
        Get
            Return _ReportID Is Nothing
        End Get
    End Property

    Public Property ReportTitle() As Object Implements IReport.ReportTitle
        Get
            If ReportTitle_IsNull Then
                Return Nothing
            End If
            Return CStr(_ReportTitle)
        End Get
        Set(ByVal Value As Object)
            _ReportTitle = Value
        End Set
    End Property

    Public ReadOnly Property ReportTitle_IsNull() As Boolean Implements IReport.ReportTitle_IsNull
        Get
            Return _ReportTitle Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returned as text through CStr.
    ''' </summary>
    Public Property SQLQuery() As Object Implements IReport.SQLQuery
        Get
            If SQLQuery_IsNull Then
                Return Nothing
            End If
            Return CStr(_SQLQuery)
        End Get
        Set(ByVal Value As Object)
            _SQLQuery = Value
        End Set
    End Property

    Public ReadOnly Property SQLQuery_IsNull() As Boolean Implements IReport.SQLQuery_IsNull
        Get
            Return _SQLQuery Is Nothing
        End Get
    End Property

    Public Property ReportType() As Object Implements IReport.ReportType
        Get
            If ReportType_IsNull Then
                Return Nothing
            End If
            Return CStr(_ReportType)
        End Get
        Set(ByVal Value As Object)
            _ReportType = Value
        End Set
    End Property

    Public ReadOnly Property ReportType_IsNull() As Boolean Implements IReport.ReportType_IsNull
        Get
            Return _ReportType Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Integer conversion like ReportID. A stored "3" reads back as 3.
    ''' </summary>
    Public Property Sequence() As Object Implements IReport.Sequence
        Get
            If Sequence_IsNull Then
                Return Nothing
            End If
            Return CInt(_Sequence)
        End Get
        Set(ByVal Value As Object)
            _Sequence = Value
        End Set
    End Property

    Public ReadOnly Property Sequence_IsNull() As Boolean Implements IReport.Sequence_IsNull
        Get
            Return _Sequence Is Nothing
        End Get
    End Property

    Public Property ReportFileName() As Object Implements IReport.ReportFileName
        Get
            If ReportFileName_IsNull Then
                Return Nothing
            End If
            Return CStr(_ReportFileName)
        End Get
        Set(ByVal Value As Object)
            _ReportFileName = Value
        End Set
    End Property

    Public ReadOnly Property ReportFileName_IsNull() As Boolean Implements IReport.ReportFileName_IsNull
        Get
            Return _ReportFileName Is Nothing
        End Get
    End Property

    Public Property ReportCategory() As Object Implements IReport.ReportCategory
        Get
            If ReportCategory_IsNull Then
                Return Nothing
            End If
            Return CStr(_ReportCategory)
        End Get
        Set(ByVal Value As Object)
            _ReportCategory = Value
        End Set
    End Property

    Public ReadOnly Property ReportCategory_IsNull() As Boolean Implements IReport.ReportCategory_IsNull
        Get
            Return _ReportCategory Is Nothing
        End Get
    End Property

End Class

''' <summary>
''' Typed list of Report, with AddArray added for bulk loading.
''' </summary>
<Serializable()> _
Public Class ReportCollection
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As Report
        Get
            Return CType(List(index), Report)
        End Get
    End Property

    Public Sub Add(ByVal item As Report)
        List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As Report)
        List.Insert(index, item)
    End Sub

    Public Function ToArray() As Report()
        Dim arr(Count - 1) As Report
        Dim i As Int32
        For i = 0 To Count - 1
            arr(i) = Item(i)
        Next
        Return arr
    End Function

    ''' <summary>
    ''' ArrayList.AddRange writes straight into InnerList and skips the CollectionBase On* hooks
    ''' that Add runs. A Nothing array makes AddRange throw ArgumentNullException. Nothing elements
    ''' inside the array are added as they are.
    ''' </summary>
    Public Sub AddArray(ByVal objects() As Report)
        InnerList.AddRange(objects)
    End Sub

End Class

''' <summary>
''' One row of Torlafen_Report_Parameters, exposed through IReportParameter. Each parameter carries
''' its own SQLQuery text, Sequence and P_Enabled value.
''' </summary>
<Serializable()> _
Public Class ReportParameter
    Implements IReportParameter

    Private _ReportID As Object
    Private _ParameterID As Object
    Private _SQLQuery As Object
    Private _Caption As Object
    Private _Name As Object
    Private _ParameterType As Object
    Private _Sequence As Object
    ''' <summary>
    ''' Stored the same untyped way as the other fields, but read back through the Try block in
    ''' P_Enabled.
    ''' </summary>
    Private f_P_Enabled As Object

    ''' <summary>
    ''' The trailing space after the table alias lets a caller append WHERE or ORDER BY directly;
    ''' SELECT still has to go in front.
    ''' </summary>
    Public Shared SelectStatement As String = "T1.ParameterID, T1.ReportID, T1.Caption, " & _
                                "T1.Name, T1.ParameterType, T1.SQLQuery, T1.Sequence, T1.P_Enabled " & _
                                "FROM Torlafen_Report_Parameters T1 "

    ''' <summary>
    ''' Sets all eight values to Nothing, P_Enabled included, so each one reads back as Nothing
    ''' until the loader assigns it.
    ''' </summary>
    Public Sub New()
        Caption = Nothing
        Name = Nothing
        ParameterID = Nothing
        ParameterType = Nothing
        ReportID = Nothing
        Sequence = Nothing
        SQLQuery = Nothing
        P_Enabled = Nothing

    End Sub

    ''' <summary>
    ''' Integer conversion. An unset value reads back as Nothing and skips the CInt call.
    ''' </summary>
    Public Property ReportID() As Object Implements IReportParameter.ReportID
        Get
            If ReportID_IsNull Then
                Return Nothing
            End If
            Return CInt(_ReportID)
        End Get
        Set(ByVal Value As Object)
            _ReportID = Value
        End Set
    End Property

    Public ReadOnly Property ReportID_IsNull() As Boolean Implements IReportParameter.ReportID_IsNull
        Get
            Return _ReportID Is Nothing
        End Get
    End Property

    Public Property ParameterID() As Object Implements IReportParameter.ParameterID
        Get
            If ParameterID_IsNull Then
                Return Nothing
            End If
            Return CInt(_ParameterID)
        End Get
        Set(ByVal Value As Object)
            _ParameterID = Value
        End Set
    End Property

    Public ReadOnly Property ParameterID_IsNull() As Boolean Implements IReportParameter.ParameterID_IsNull
        Get
            Return _ParameterID Is Nothing
        End Get
    End Property

    Public Property Caption() As Object Implements IReportParameter.Caption
        Get
            If Caption_IsNull Then
                Return Nothing
            End If
            Return CStr(_Caption)
        End Get
        Set(ByVal Value As Object)
            _Caption = Value
        End Set
    End Property

    Public ReadOnly Property Caption_IsNull() As Boolean Implements IReportParameter.Caption_IsNull
        Get
            Return _Caption Is Nothing
        End Get
    End Property

    Public Property Name() As Object Implements IReportParameter.Name
        Get
            If Name_IsNull Then
                Return Nothing
            End If
            Return CStr(_Name)
        End Get
        Set(ByVal Value As Object)
            _Name = Value
        End Set
    End Property

    Public ReadOnly Property Name_IsNull() As Boolean Implements IReportParameter.Name_IsNull
        Get
            Return _Name Is Nothing
        End Get
    End Property

    Public Property ParameterType() As Object Implements IReportParameter.ParameterType
        Get
            If ParameterType_IsNull Then
                Return Nothing
            End If
            Return CStr(_ParameterType)
        End Get
        Set(ByVal Value As Object)
            _ParameterType = Value
        End Set
    End Property

    Public ReadOnly Property ParameterType_IsNull() As Boolean Implements IReportParameter.ParameterType_IsNull
        Get
            Return _ParameterType Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returned as text through CStr.
    ''' </summary>
    Public Property SQLQuery() As Object Implements IReportParameter.SQLQuery
        Get
            If SQLQuery_IsNull Then
                Return Nothing
            End If
            Return CStr(_SQLQuery)
        End Get
        Set(ByVal Value As Object)
            _SQLQuery = Value
        End Set
    End Property

    Public ReadOnly Property SQLQuery_IsNull() As Boolean Implements IReportParameter.SQLQuery_IsNull
        Get
            Return _SQLQuery Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Integer conversion, like Report.Sequence.
    ''' </summary>
    Public Property Sequence() As Object Implements IReportParameter.Sequence
        Get
            If Sequence_IsNull Then
                Return Nothing
            End If
            Return CInt(_Sequence)
        End Get
        Set(ByVal Value As Object)
            _Sequence = Value
        End Set
    End Property

    Public ReadOnly Property Sequence_IsNull() As Boolean Implements IReportParameter.Sequence_IsNull
        Get
            Return _Sequence Is Nothing
        End Get
    End Property


    ''' <summary>
    ''' Unlike the other getters, this one turns any conversion failure into Nothing instead of
    ''' throwing. A stored 1 or "True" reads back as True, 0 or "False" as False, and "abc" as
    ''' Nothing.
    ''' </summary>
    Public Property P_Enabled() As Object Implements IReportParameter.P_Enabled
        Get
            Try
                If f_P_Enabled Is Nothing Then Return Nothing
                Return CBool(f_P_Enabled)
            Catch ex As Exception
                ' Conversion errors stop here, so a caller cannot tell an unset value from one
                ' that would not convert to Boolean.
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Object)
            f_P_Enabled = value
        End Set
    End Property

End Class

''' <summary>
''' Typed list of ReportParameter with the same members as ReportCollection.
''' </summary>
<Serializable()> _
Public Class ReportParameterCollection
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As ReportParameter
        Get
            Return CType(List(index), ReportParameter)
        End Get
    End Property

    Public Sub Add(ByVal item As ReportParameter)
        List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As ReportParameter)
        List.Insert(index, item)
    End Sub

    Public Function ToArray() As ReportParameter()
        Dim arr(Count - 1) As ReportParameter
        Dim i As Int32
        For i = 0 To Count - 1
            arr(i) = Item(i)
        Next
        Return arr
    End Function

    ''' <summary>
    ''' As in ReportCollection.AddArray, the range goes straight into InnerList, so the
    ''' CollectionBase hooks do not run and a Nothing array throws ArgumentNullException.
    ''' </summary>
    Public Sub AddArray(ByVal objects() As ReportParameter)
        InnerList.AddRange(objects)
    End Sub

End Class
