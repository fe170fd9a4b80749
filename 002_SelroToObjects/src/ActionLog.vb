''' <summary>
''' Holds one row of the action log table plus a typed list of such rows. Each column is an untyped
''' Object where Nothing means no value, and getters convert on read: the ID properties to Long,
''' ActionDate to Date and Values to String. The four ID getters swallow conversion errors and
''' return Nothing, so an unconvertible value reads the same as an unset one, while ActionDate and
''' Values still throw. SelectStatement lists the columns and the FROM clause for loading rows, and
''' ActionLogCollection stores the results.
''' </summary>
<Serializable()> _
Public Class ActionLog
    Implements Interfaces.IAction_Log

#Region " Private Functions "
    Private f_LogID As Object
    Private f_UserID As Object
    Private f_ActionID As Object
    Private f_ActionDate As Object
    Private f_RecordID As Object
    Private f_Values As Object
#End Region
#Region " Public Properties "
    Public Property ActionDate() As Object Implements Interfaces.IAction_Log.ActionDate
        Get
            If f_ActionDate Is Nothing Then Return Nothing
            ' Unlike the ID getters this has no Try, so a value CDate cannot convert raises
            ' InvalidCastException to the caller.
            Return CDate(f_ActionDate)
        End Get
        Set(ByVal Value As Object)
            f_ActionDate = Value
        End Set
    End Property
#End Region

#Region " Public Properties "
    Public Property ActionID() As Object Implements Interfaces.IAction_Log.ActionID
        Get
            Try
                If f_ActionID Is Nothing Then Return Nothing
                ' A stored "17" returns 17, while a stored "x" or DBNull.Value fails CLng and the
                ' Catch turns it into Nothing.
                Return CLng(f_ActionID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_ActionID = Value
        End Set
    End Property
#End Region

#Region " Public Properties "
    Public Property LogID() As Object Implements Interfaces.IAction_Log.LogID
        Get
            Try
                If f_LogID Is Nothing Then Return Nothing
                Return CLng(f_LogID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_LogID = Value
        End Set
    End Property


#End Region
#Region " Public Property "

    Public Property RecordID() As Object Implements Interfaces.IAction_Log.RecordID
        Get
            Try
                If f_RecordID Is Nothing Then Return Nothing
                Return CLng(f_RecordID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_RecordID = Value
        End Set
    End Property

#End Region
#Region " Public Properties "
    Public Property UserID() As Object Implements Interfaces.IAction_Log.UserID
        Get
            Try
                If f_UserID Is Nothing Then Return Nothing
                Return CLng(f_UserID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_UserID = Value
        End Set
    End Property


#End Region
#Region " Public Property "

    Public Property Values() As Object Implements Interfaces.IAction_Log.Values
        Get
            If f_Values Is Nothing Then Return Nothing
            Return CStr(f_Values)
        End Get
        Set(ByVal Value As Object)
            f_Values = Value
        End Set
    End Property

    ''' <summary>
    ''' Values is bracketed because VALUES is a reserved word in T-SQL, and the string starts at the
    ''' column list with no SELECT keyword.
    ''' </summary>
    Public Shared SelectStatement As String = _
          " LogID, UserID, ActionID, ActionDate, RecordID, [Values] from Torlafen_ActionLog"

#End Region
End Class

<Serializable()> _
Public Class ActionLogCollection
    Inherits System.Collections.CollectionBase
#Region "Methods"
    ''' <summary>
    ''' Throws ArgumentOutOfRangeException for an index outside 0 to Count-1.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As ActionLog
        Get
            Return CType(List(index), ActionLog)
        End Get
    End Property

    Public Sub Add(ByVal item As ActionLog)
        List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As ActionLog)
        List.Insert(index, item)
    End Sub

    Public Function ToArray() As ActionLog()
        ' Count-1 as the upper bound yields a zero-length array when the collection is empty.
        Dim objects(Count - 1) As ActionLog
        Dim index As Integer

        For index = 0 To Count - 1
            objects(index) = Item(index)
        Next

        Return objects
    End Function
#End Region
End Class
