' Holds one row of Gardetro_Metavoles in loosely typed fields, together with a typed list of such
' rows. Each column is stored unconverted in an Object field where Nothing means null, and its
' getter converts on every read. Five columns pair a throwing cast with an _IsNull check, while
' No_Edit and No_Delete catch conversion errors and return Nothing. GardetroMetavolesCollection
' keeps the rows in a CollectionBase list and copies them out with ToArray.
Imports System.Collections
Imports System
Imports SelroTo.Interfaces

<Serializable()> Public Class GardetroMetavoles
    Implements IGardetroMetavoles
#Region " Constants "
    ''' <summary>
    ''' This starts at the column list, so SELECT must precede it. Every column comes from
    ''' Gardetro_Metavoles under the alias T1.
    ''' </summary>
    Public Shared SelectStatement As String = "T1.MetID, T1.MetTitle, T1.MetText, T1.MetType, " & _
    "T1.MetVisibleType, T1.No_Edit, T1.No_Delete FROM Gardetro_Metavoles T1"
#End Region
#Region " Variables "
    ''' <summary>
    ''' All fields start as Nothing. A stored DBNull.Value is not Nothing, so the typed getters try
    ''' to convert it and throw, while No_Edit and No_Delete catch the failure and return Nothing.
    ''' </summary>
    Private _MetID As Object = Nothing
    Private _MetTitle As Object = Nothing
    Private _MetText As Object = Nothing
    Private _MetType As Object = Nothing
    Private _MetVisibleType As Object = Nothing
    Private f_No_Edit As Object = Nothing
    Private f_No_Delete As Object = Nothing

#End Region


    Public ReadOnly Property MetID_IsNull() As Boolean Implements IGardetroMetavoles.MetID_IsNull
        Get
            Return _MetID Is Nothing
        End Get
    End Property

    Public Property MetID() As Object Implements IGardetroMetavoles.MetID
        Get
            If Me.MetID_IsNull Then
                Return Nothing
            End If
            ' MetID is read as Long here, while GardetroMet reads the same MetID column as Integer.
            Return CType(_MetID, Long)
        End Get
        Set(ByVal Value As Object)
            _MetID = Value
        End Set
    End Property

    Public ReadOnly Property MetTitle_IsNull() As Boolean Implements IGardetroMetavoles.MetTitle_IsNull
        Get
            Return _MetTitle Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Converts non-string values to their text on read. An empty string is kept as it is and is
    ''' not reported as null.
    ''' </summary>
    Public Property MetTitle() As Object Implements IGardetroMetavoles.MetTitle
        Get
            If Me.MetTitle_IsNull Then
                Return Nothing
            End If
            Return CType(_MetTitle, String)
        End Get
        Set(ByVal Value As Object)
            _MetTitle = Value
        End Set
    End Property

    Public ReadOnly Property MetText_IsNull() As Boolean Implements IGardetroMetavoles.MetText_IsNull
        Get
            Return _MetText Is Nothing
        End Get
    End Property

    Public Property MetText() As Object Implements IGardetroMetavoles.MetText
        Get
            If Me.MetText_IsNull Then
                Return Nothing
            End If
            Return CType(_MetText, String)
        End Get
        Set(ByVal Value As Object)
            _MetText = Value
        End Set
    End Property


    Public ReadOnly Property MetType_IsNull() As Boolean Implements IGardetroMetavoles.MetType_IsNull
        Get
            Return _MetType Is Nothing
        End Get
    End Property

    Public Property MetType() As Object Implements IGardetroMetavoles.MetType
        Get
            If Me.MetType_IsNull Then
                Return Nothing
            End If
            ' MetType is read as Integer here but as String in GardetroMet, which takes this column
            ' through its join. Non-numeric text throws InvalidCastException.
            Return CType(_MetType, Integer)
        End Get
        Set(ByVal Value As Object)
            _MetType = Value
        End Set
    End Property

    Public ReadOnly Property MetVisibleType_IsNull() As Boolean Implements IGardetroMetavoles.MetVisibleType_IsNull
        Get
            Return _MetVisibleType Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Integer cast by VB rules: "3" reads as 3, 2.5 reads as 2, and a value past Integer.MaxValue
    ''' throws OverflowException.
    ''' </summary>
    Public Property MetVisibleType() As Object Implements IGardetroMetavoles.MetVisibleType
        Get
            If Me.MetVisibleType_IsNull Then
                Return Nothing
            End If
            Return CType(_MetVisibleType, Integer)
        End Get
        Set(ByVal Value As Object)
            _MetVisibleType = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing both when unset and when the value cannot become a Boolean, so callers must
    ''' tell Nothing apart from False. A stored 0 reads False and 1 reads True.
    ''' </summary>
    Public Property No_Delete() As Object Implements IGardetroMetavoles.No_Delete
        Get
            Try
                If f_No_Delete Is Nothing Then Return Nothing
                Return CType(f_No_Delete, Boolean)
            Catch ex As System.Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Object)
            f_No_Delete = value
        End Set
    End Property
    ''' <summary>
    ''' Converts like No_Delete. "True" and "False" parse, numbers follow the rule that zero is
    ''' False, and any other text is caught and returned as Nothing.
    ''' </summary>
    Public Property No_Edit() As Object Implements IGardetroMetavoles.No_Edit
        Get
            Try
                If f_No_Edit Is Nothing Then Return Nothing
                Return CType(f_No_Edit, Boolean)
            Catch ex As System.Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal value As Object)
            f_No_Edit = value
        End Set
    End Property

    ''' <summary>
    ''' Each setter receives Nothing, matching the initial fields, so a fresh object has every
    ''' _IsNull check True.
    ''' </summary>
    Public Sub New()
        MetID = Nothing
        MetTitle = Nothing
        MetText = Nothing
        MetType = Nothing
        MetVisibleType = Nothing
        No_Delete = Nothing
        No_Edit = Nothing

    End Sub

End Class

''' <summary>
''' Item casts each entry back to GardetroMetavoles. It throws InvalidCastException for an object of
''' another type added through IList, and ArgumentOutOfRangeException outside 0 to Count - 1.
''' </summary>
<Serializable()> Public Class GardetroMetavolesCollection
    Inherits System.Collections.CollectionBase
    Default Public ReadOnly Property Item(ByVal index As Integer) As GardetroMetavoles
        Get
            Return CType(List.Item(index), GardetroMetavoles)
        End Get
    End Property
    ''' <summary>
    ''' Goes through CollectionBase.List, whose validation throws ArgumentNullException for a
    ''' Nothing item.
    ''' </summary>
    Public Sub Add(ByVal item As GardetroMetavoles)
        List.Add(item)
    End Sub
    Public Sub Insert(ByVal index As Integer, ByVal item As GardetroMetavoles)
        List.Insert(index, item)
    End Sub
    ''' <summary>
    ''' An empty list yields a zero-length array, because the upper bound is -1 and the loop never
    ''' runs.
    ''' </summary>
    Public Function ToArray() As GardetroMetavoles()
        Dim result(List.Count - 1) As GardetroMetavoles
        Dim i As Integer
        For i = 0 To List.Count - 1
            result(i) = Item(i)
        Next i
        Return result
    End Function

End Class
