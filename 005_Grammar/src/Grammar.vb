' Converts one word's ending to a genitive or accusative form by suffix lookup. ToGenitive and
' ToAccusative each pass one of two lazily built tables to ChangeEnding, which replaces the
' longest key that ends the word with that key's mapped value. Matching is case-sensitive, so
' lowercase, accented and uppercase endings are separate keys. The class is exposed to COM under
' fixed identifiers.
Option Strict On
Option Explicit On 

<ComClass(Grammar.ClassId, Grammar.InterfaceId, Grammar.EventsId)> _
Public Class Grammar

    ''' <summary>
    ''' These GUIDs fix the COM identities of the class, interface and events, so changing them
    ''' makes this a different type to COM clients.
    ''' </summary>
    Public Const ClassId As String = "FF2FF9AE-EC07-4B5A-91D1-A388E68F4B96"
    Public Const InterfaceId As String = "3D8FEDA6-48A5-47FC-AE2E-B84EA8F13BC8"
    Public Const EventsId As String = "02D2E7D3-29A4-4DEC-93A6-4915386FED38"

    ''' <summary>
    ''' COM creation needs a public parameterless constructor, and nothing else is set up here
    ''' because both tables are built on first read.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

' Φτιάχνει π.χ. "άντρας"->"άντρα", "δρόμος"->"δρόμου", "δράκος"->"δράκου"

    Friend ReadOnly Property GenitiveEndings() As Collections.Hashtable
        Get
            If _GenitiveEndings Is Nothing Then
                _GenitiveEndings = New Collections.Hashtable
                ' This ending maps to itself, so such words stay unchanged instead of falling
                ' through to the shorter "ν" key, which appends to the word.
                _GenitiveEndings.Add("ων", "ων")
                _GenitiveEndings.Add("ών", "ών")
                _GenitiveEndings.Add("ο", "ου")
                _GenitiveEndings.Add("Ο", "ΟΥ")
                _GenitiveEndings.Add("λές", "λούς")
                _GenitiveEndings.Add("ΛΕΣ", "ΛΟΥΣ")
                _GenitiveEndings.Add("ας", "α")
                _GenitiveEndings.Add("άς", "ά")
                _GenitiveEndings.Add("ΑΣ", "Α")
                _GenitiveEndings.Add("ές", "έ")
                _GenitiveEndings.Add("εύς", "έος")
                _GenitiveEndings.Add("ΕΥΣ", "ΕΟΣ")
                _GenitiveEndings.Add("ης", "η")
                _GenitiveEndings.Add("ής", "ή")
                _GenitiveEndings.Add("ΗΣ", "Η")
                ' For example, "δρόμος" ends with "ος" and no longer key, so ChangeEnding keeps
                ' "δρόμ" and appends "ου", giving "δρόμου".
                _GenitiveEndings.Add("ος", "ου")
                _GenitiveEndings.Add("ός", "ού")
                _GenitiveEndings.Add("ΟΣ", "ΟΥ")
                _GenitiveEndings.Add("ν", "να")
                _GenitiveEndings.Add("α", "ας")
                _GenitiveEndings.Add("ά", "άς")
                _GenitiveEndings.Add("Α", "ΑΣ")
                _GenitiveEndings.Add("η", "ης")
                _GenitiveEndings.Add("ή", "ής")
                _GenitiveEndings.Add("Η", "ΗΣ")
            End If
            Return _GenitiveEndings
        End Get
    End Property
    Private _GenitiveEndings As Collections.Hashtable

    Friend ReadOnly Property AccusativeEndings() As Collections.Hashtable
        Get
            If _AccusativeEndings Is Nothing Then
                _AccusativeEndings = New Collections.Hashtable
                _AccusativeEndings.Add("ας", "α")
                _AccusativeEndings.Add("άς", "ά")
                _AccusativeEndings.Add("ΑΣ", "Α")
                _AccusativeEndings.Add("ές", "έ")
                _AccusativeEndings.Add("εύς", "έα")
                _AccusativeEndings.Add("ΕΥΣ", "ΕΑ")
                _AccusativeEndings.Add("ης", "η")
                _AccusativeEndings.Add("ής", "ή")
                _AccusativeEndings.Add("ΗΣ", "Η")
                _AccusativeEndings.Add("ος", "ο")
                _AccusativeEndings.Add("ός", "ό")
                _AccusativeEndings.Add("ΟΣ", "Ο")
                _AccusativeEndings.Add("ν", "να")
                ' Identity entries give the same result as no match and leave the word as it is.
                _AccusativeEndings.Add("α", "α")
                _AccusativeEndings.Add("ά", "ά")
                _AccusativeEndings.Add("Α", "Α")
                _AccusativeEndings.Add("η", "η")
                _AccusativeEndings.Add("ή", "ή")
                _AccusativeEndings.Add("Η", "Η")
            End If
            Return _AccusativeEndings
        End Get
    End Property
    Private _AccusativeEndings As Collections.Hashtable

    Public Function ToGenitive(ByVal word As String) As String
        Return ChangeEnding(word, GenitiveEndings)
    End Function

    Public Function ToAccusative(ByVal word As String) As String
        Return ChangeEnding(word, AccusativeEndings)
    End Function

    Private Function ChangeEnding(ByVal word As String, ByVal endings As Collections.Hashtable) As String
        Dim key As String
        Dim tmp As String

        ' Nothing also returns here unchanged, since Visual Basic compares Nothing as equal to the
        ' empty string.
        If word = "" Then Return word

        ' Keys are tried longest first, so of overlapping keys such as "ν" and "ων", or "ές" and
        ' "λές", the longer one wins.
        For Each key In endings.Keys.Cast(Of String)().OrderByDescending(Function(k) k.Length)
            ' Two distinct keys of equal length cannot both end the same word, so the first match
            ' is unique for its length and Hashtable order does not matter.
            If word.EndsWith(key) Then
                tmp = Left(word, word.Length - key.Length) + CType(endings(key), String)
                Exit For
            End If
        Next

        ' When no key matched, tmp is still Nothing and the original word is returned.
        If tmp Is Nothing Then Return word
        Return tmp
    End Function
End Class
