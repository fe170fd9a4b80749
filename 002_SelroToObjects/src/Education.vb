''' <summary>
''' Holds one education lookup row, with an ID, a description and a status ID, and the shared column
''' list used to read such rows from Torlafen_Education. Each value is kept untyped and only
''' converted when read. Nothing means null, and the _IsNull properties report that for the ID and
''' the description.
''' </summary>
<Serializable()> _
Public Class Education
    Implements SelroTo.Interfaces.IEducation
    ''' <summary>
    ''' Column list and FROM clause with alias T1, but no SELECT keyword or WHERE clause.
    ''' </summary>
    Public Shared SelectStatement As String = "T1.EducationID, T1.EducationDescr, T1.Educ_StatID FROM Torlafen_Education T1"
    Dim _EducationID As System.Object
    Public ReadOnly Property EducationID_IsNull() As Boolean Implements SelroTo.Interfaces.IEducation.EducationID_IsNull
        Get
            Return _EducationID Is Nothing
        End Get
    End Property
    Public Property EducationID() As Object Implements SelroTo.Interfaces.IEducation.EducationID
        Get
            If EducationID_IsNull Then
                Return Nothing
            Else
                ' The setter stores anything unchecked, so conversion happens here: "42" reads as
                ' 42L, while a non-numeric value makes CLng throw InvalidCastException.
                Return CLng(_EducationID)
            End If
        End Get
        Set(ByVal Value As Object)
            _EducationID = Value
        End Set
    End Property
    Dim _EducationDescr As System.Object
    Public ReadOnly Property EducationDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IEducation.EducationDescr_IsNull
        Get
            Return _EducationDescr Is Nothing
        End Get
    End Property
    Public Property EducationDescr() As Object Implements SelroTo.Interfaces.IEducation.EducationDescr
        Get
            If EducationDescr_IsNull Then
                Return Nothing
            Else
                Return CStr(_EducationDescr)
            End If
        End Get
        Set(ByVal Value As Object)
            _EducationDescr = Value
        End Set
    End Property
    Dim f_Educ_StatID As System.Object
    Public Property Educ_StatID() As Object Implements SelroTo.Interfaces.IEducation.Educ_StatID
        Get
            ' Unlike the other getters, a failed conversion is caught and returned as Nothing, so
            ' "abc" reads as Nothing and 7L reads as 7.
            Try
                If f_Educ_StatID Is Nothing Then
                    Return Nothing
                Else
                    Return CInt(f_Educ_StatID)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Educ_StatID = Value
        End Set
    End Property
    Sub New()
        EducationID = Nothing
        EducationDescr = Nothing
        Educ_StatID = Nothing
    End Sub
End Class
