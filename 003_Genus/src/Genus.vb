<Microsoft.VisualBasic.ComClass(Genus.ClassId, Genus.InterfaceId, Genus.EventsId)> Public Class Genus

#Region "COM GUIDs"
    ' These  GUIDs provide the COM identity for this class 
    ' and its COM interfaces. If you change them, existing 
    ' clients will no longer be able to access the class.
    Public Const ClassId As String = "57997F5F-B520-41D0-AE1B-E625ECBA1ADC"
    Public Const InterfaceId As String = "78A54068-3A44-460C-8BD7-2438948C1AB2"
    Public Const EventsId As String = "008D52DA-AB4A-45D8-B55E-0FA7FA649396"
#End Region

    ' A creatable COM class must have a Public Sub New() 
    ' with no parameters, otherwise, the class will not be 
    ' registered in the COM registry and cannot be created 
    ' via CreateObject.
    Public Sub New()
        MyBase.New()
    End Sub

    Private _MasculineEndings As Hashtable
    Private _FeminineEndings As Hashtable

    ''' <summary>
    ''' The table is built on first use and reused on later calls.
    ''' </summary>
    Friend ReadOnly Property MasculineEndings() As Hashtable
        Get
            If _MasculineEndings Is Nothing Then
                _MasculineEndings = New Hashtable
                _MasculineEndings.Add("α", "ας")
                _MasculineEndings.Add("ά", "άς")
                _MasculineEndings.Add("Α", "ΑΣ")
                _MasculineEndings.Add("η", "ης")
                _MasculineEndings.Add("ή", "ής")
                _MasculineEndings.Add("Η", "ΗΣ")
                _MasculineEndings.Add("ε", "ες")
                _MasculineEndings.Add("έ", "ές")
                _MasculineEndings.Add("Ε", "ΕΣ")
                _MasculineEndings.Add("ου", "ος")
                _MasculineEndings.Add("ού", "ός")
                _MasculineEndings.Add("ΟΥ", "ΟΣ")
                ' These endings map to themselves, so a word that matches one comes back
                ' unchanged.
                _MasculineEndings.Add("ίου", "ίου")
                _MasculineEndings.Add("ΊΟΥ", "ΊΟΥ")
                _MasculineEndings.Add("είου", "είου")
                _MasculineEndings.Add("ΕΊΟΥ", "ΕΊΟΥ")
            End If
            Return _MasculineEndings
        End Get
    End Property
    Friend ReadOnly Property FeminineEndings() As Hashtable
        Get
            If _FeminineEndings Is Nothing Then
                _FeminineEndings = New Hashtable
                _FeminineEndings.Add("ας", "α")
                _FeminineEndings.Add("άς", "ά")
                _FeminineEndings.Add("ΑΣ", "Α")
                _FeminineEndings.Add("ές", "έ")
                _FeminineEndings.Add("ΕΣ", "Ε")
                _FeminineEndings.Add("ης", "η")
                _FeminineEndings.Add("ής", "ή")
                _FeminineEndings.Add("ος", "ου")
                _FeminineEndings.Add("ός", "ού")
                _FeminineEndings.Add("ίου", "ίου")
                _FeminineEndings.Add("ΊΟΥ", "ΊΟΥ")
                _FeminineEndings.Add("είου", "είου")
                _FeminineEndings.Add("ΕΊΟΥ", "ΕΊΟΥ")
            End If
            Return _FeminineEndings
        End Get
    End Property


    Public Function ToMasculine(ByVal word As String) As String
        Return ChangeEnding(word, MasculineEndings, "Male")
    End Function
    Public Function ToFeminine(ByVal word As String) As String
        Return ChangeEnding(word, FeminineEndings, "Female")
    End Function

    Private Function ChangeEnding(ByVal word As String, ByVal endings As Hashtable, ByVal Type As String) As String
        ' In Visual Basic, Nothing equals "", so Nothing is returned as Nothing.
        If word = "" Then Return word
        Dim Surname As String
        If InStr(word, "όπουλος") > 0 AndAlso Type = "Female" Then
            ' InStr is 1-based and finds the first "όπουλος" anywhere in the word. The text before
            ' it is kept and anything after it is dropped, so "Παπαδόπουλος" becomes
            ' "Παπαδοπούλου".
            Surname = Mid(word, 1, InStr(word, "όπουλος") - 1) + "οπούλου"
        ElseIf InStr(word, "οπούλου") > 0 AndAlso Type = "Male" Then
            Surname = Mid(word, 1, InStr(word, "οπούλου") - 1) + "όπουλος"
        Else
            ' The longest ending that matches wins, so a word ending in "ίου" takes that entry
            ' and not the shorter "ου".
            For Each Key As String In endings.Keys.Cast(Of String)().OrderByDescending(Function(k) k.Length)
                If word.EndsWith(Key) Then
                    Surname = Left(word, word.Length - Key.Length) & endings(Key)
                    Exit For
                End If
            Next
        End If
        ' Surname stays Nothing when no rule matched, and the word is returned unchanged.
        If Surname Is Nothing Then Return word Else Return Surname

    End Function
End Class
