''' <summary>
''' Keeps one Gardetro_Doctors row as three Object fields, with Nothing meaning no value, and offers
''' a typed CollectionBase list of such rows. The getters convert on read: the ID through CInt, and
''' the description and location through CStr. SelectStatement holds the three columns and the FROM
''' clause, starting with a space and with no SELECT keyword, and, being Public Shared and not
''' ReadOnly, it can be reassigned for every later reader.
''' </summary>
<Serializable()> Public Class Gardetro_Doctors
    Implements SelroTo.Interfaces.IGardetro_Doctors

    Private f_Doctor_ID As Object
    Public Property Doctor_ID() As Object Implements Interfaces.IGardetro_Doctors.Doctor_ID
        Get
            ' Read back as Integer through CInt, not as Long like the IDs in Gardetro_Death.vb. A
            ' stored value outside the Int32 range throws OverflowException here.
            If f_Doctor_ID Is Nothing Then Return Nothing Else Return CInt(f_Doctor_ID)
        End Get
        Set(ByVal Value As Object)
            f_Doctor_ID = Value
        End Set
    End Property

    Private f_Doctor_Descr As Object
    Public Property Doctor_Descr() As Object Implements Interfaces.IGardetro_Doctors.Doctor_Descr
        Get
            If f_Doctor_Descr Is Nothing Then Return Nothing Else Return CStr(f_Doctor_Descr)
        End Get
        Set(ByVal Value As Object)
            f_Doctor_Descr = Value
        End Set
    End Property

    Private f_Doctor_Location As Object
    Public Property Doctor_Location() As Object Implements Interfaces.IGardetro_Doctors.Doctor_Location
        Get
            If f_Doctor_Location Is Nothing Then Return Nothing Else Return CStr(f_Doctor_Location)
        End Get
        Set(ByVal Value As Object)
            f_Doctor_Location = Value
        End Set
    End Property

    Public Shared SelectStatement As String = _
    " T1.Doctor_ID, T1.Doctor_Descr, T1.Doctor_Location FROM Gardetro_Doctors T1"

    ''' <summary>
    ''' The order of these assignments has no effect; each leaves its field Nothing.
    ''' </summary>
    Public Sub New()
        Doctor_Descr = Nothing
        Doctor_ID = Nothing
        Doctor_Location = Nothing

    End Sub

End Class

''' <summary>
''' Typed collection of Gardetro_Doctors. ToArray returns a zero-length array when the collection is
''' empty.
''' </summary>
<Serializable()> Public Class Gardetro_DoctorsCollection
    Inherits CollectionBase

    Public Default ReadOnly Property Item(ByVal index As Integer) As Gardetro_Doctors
        Get
            Return CType(Me.List(index), Gardetro_Doctors)
        End Get
    End Property

    ''' <summary>
    ''' Adding Nothing throws ArgumentNullException through CollectionBase validation, and the same
    ''' object may be added more than once.
    ''' </summary>
    Public Sub Add(ByVal item As Gardetro_Doctors)
        Me.List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As Gardetro_Doctors)
        Me.List.Insert(index, item)
    End Sub

    ''' <summary>
    ''' Builds a new array on each call, in index order, holding the same item objects as the
    ''' collection.
    ''' </summary>
    Public Function ToArray() As Gardetro_Doctors()
        Dim arr((Count - 1)) As Gardetro_Doctors
        Dim i As Integer
        For i = 0 To Count - 1
            arr(i) = Item(i)
        Next
        Return arr
    End Function
End Class
