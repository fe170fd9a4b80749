' Holds one application row (ID, name, text, version, date and active flag) plus a typed list of
' such rows. Each column is an untyped Object where Nothing means no value, tested by its _IsNull
' property. Getters convert the stored value to Long, String, Date or Boolean on every read.
' Because setters store values unchecked, conversion failures surface at read time as exceptions.
' SelectStatement gives the column list and FROM clause without a SELECT keyword, and
' ApplicationCollection holds the loaded objects, with AddArray for bulk appends.
Imports System
<Serializable()> _
Public Class Application
    Implements SelroTo.Interfaces.IApplication
#Region " Private Variables "
    Private _AppID As Object
    Private _AppName As Object
    Private _AppText As Object
    Private _AppVer As Object
    Private _AppDate As Object
    Private _IsActive As Object
#End Region
#Region " Public Functions "
    Public ReadOnly Property AppID_IsNull() As Boolean Implements Interfaces.IApplication.AppID_IsNull
        Get
            Return _AppID Is Nothing
        End Get
    End Property
    Public Property AppID() As Object Implements Interfaces.IApplication.AppID
        Get
            If AppID_IsNull Then Return Nothing
            Return CLng(_AppID)
        End Get
        Set(ByVal Value As Object)
            _AppID = Value
        End Set
    End Property
    Public ReadOnly Property AppName_IsNull() As Boolean Implements Interfaces.IApplication.AppName_IsNull
        Get
            Return _AppName Is Nothing
        End Get
    End Property
    Public Property AppName() As Object Implements Interfaces.IApplication.AppName
        Get
            If AppName_IsNull Then Return Nothing
            Return CStr(_AppName)
        End Get
        Set(ByVal Value As Object)
            _AppName = Value
        End Set
    End Property
    Public ReadOnly Property AppText_IsNull() As Boolean Implements Interfaces.IApplication.AppText_IsNull
        Get
            Return _AppText Is Nothing
        End Get
    End Property
    Public Property AppText() As Object Implements Interfaces.IApplication.AppText
        Get
            If AppText_IsNull Then Return Nothing
            Return CStr(_AppText)
        End Get
        Set(ByVal Value As Object)
            _AppText = Value
        End Set
    End Property
    Public ReadOnly Property AppVer_IsNull() As Boolean Implements Interfaces.IApplication.AppVer_IsNull
        Get
            Return _AppVer Is Nothing
        End Get
    End Property
    Public Property AppVer() As Object Implements Interfaces.IApplication.AppVer
        Get
            If AppVer_IsNull Then Return Nothing
            Return CStr(_AppVer)
        End Get
        Set(ByVal Value As Object)
            _AppVer = Value
        End Set
    End Property
    Public ReadOnly Property AppDate_IsNull() As Boolean Implements Interfaces.IApplication.AppDate_IsNull
        Get
            Return _AppDate Is Nothing
        End Get
    End Property
    Public Property AppDate() As Object Implements Interfaces.IApplication.AppDate
        Get
            If AppDate_IsNull Then Return Nothing
            ' CDate returns a stored Date as is and parses a stored string with the current
            ' culture, so the same text can read differently on machines with different date
            ' settings.
            Return CDate(_AppDate)
        End Get
        Set(ByVal Value As Object)
            _AppDate = Value
        End Set
    End Property
    Public ReadOnly Property IsActive_IsNull() As Boolean Implements Interfaces.IApplication.IsActive_IsNull
        Get
            Return _IsActive Is Nothing
        End Get
    End Property
    Public Property IsActive() As Object Implements Interfaces.IApplication.IsActive
        Get
            If IsActive_IsNull Then Return Nothing
            ' CBool maps a stored 0 to False and any other number, such as 1 or -1, to True.
            ' Nothing is caught earlier and returned as Nothing, not False.
            Return CBool(_IsActive)
        End Get
        Set(ByVal Value As Object)
            _IsActive = Value
        End Set
    End Property
#End Region
#Region " New "
    ''' <summary>
    ''' Runs each setter with Nothing, leaving every _IsNull property True.
    ''' </summary>
    Sub New()
        AppID = Nothing
        AppName = Nothing
        AppText = Nothing
        AppVer = Nothing
        AppDate = Nothing
        IsActive = Nothing
    End Sub
#End Region

    ' This is used when selectiog values from DB
    Public Shared SelectStatement As String = "T1.AppID, T1.AppName, T1.AppText, T1.AppVer, T1.AppDate, T1.IsActive FROM Torlafen_App T1"

End Class

<Serializable()> _
Public Class ApplicationCollection
    Inherits System.Collections.CollectionBase

#Region "Methods"

    Default Public ReadOnly Property Item(ByVal index As Integer) As Application
        Get
            ' The index must be in 0 to Count-1, otherwise ArgumentOutOfRangeException is thrown.
            Return CType(List(index), Application)
        End Get
    End Property

    Public Sub Add(ByVal item As Application)
        List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As Application)
        List.Insert(index, item)
    End Sub

    Public Function ToArray() As Application()
        ' An empty collection gives bound -1, so the result is a zero-length array, not Nothing.
        Dim objects(Count - 1) As Application
        Dim index As Integer

        For index = 0 To Count - 1
            objects(index) = Item(index)
        Next

        Return objects
    End Function

    Public Sub AddArray(ByVal objects() As Application)
        ' AddRange writes to InnerList and bypasses CollectionBase validation, so Nothing elements
        ' in the array are stored, whereas Add(Nothing) throws.
        InnerList.AddRange(objects)
    End Sub

#End Region

End Class
