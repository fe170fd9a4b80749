''' <summary>
''' Checks the Genus and Grammar classes, which rewrite the ending of a Greek word: Genus turns
''' surnames between masculine and feminine forms, and Grammar turns words into the genitive or the
''' accusative. When several endings match, the longest one decides. A word that matches no ending,
''' such as "Smith", comes back unchanged, and so does an empty string. Nothing comes back as
''' Nothing.
''' </summary>
Public Class GenusTests

    <Fact>
    Public Sub ToFeminineAndToMasculineTurnASurnameIntoTheOtherGender()
        Dim g As New Genus.Genus
        Assert.Equal("Παπαδοπούλου", g.ToFeminine("Παπαδόπουλος"))
        Assert.Equal("Παπαδόπουλος", g.ToMasculine("Παπαδοπούλου"))
        Assert.Equal("Καραγιάννη", g.ToFeminine("Καραγιάννης"))
        Assert.Equal("Κωστάς", g.ToMasculine("Κωστά"))
    End Sub

    <Fact>
    Public Sub TheLongestMatchingEndingWins()
        Dim g As New Genus.Genus
        ' "ίου" maps to itself; the shorter "ου" would give "Γεωργίος".
        Assert.Equal("Γεωργίου", g.ToMasculine("Γεωργίου"))
        Assert.Equal("Γεωργίου", g.ToFeminine("Γεωργίου"))
        Assert.Equal("Νικολάου", g.ToFeminine("Νικολάου"))
    End Sub

    <Fact>
    Public Sub AWordWithNoRuleOrNoTextComesBackAsItIs()
        Dim g As New Genus.Genus
        Assert.Equal("Smith", g.ToFeminine("Smith"))
        Assert.Equal("", g.ToMasculine(""))
        Assert.Null(g.ToFeminine(Nothing))
    End Sub

End Class

Public Class GrammarTests

    <Fact>
    Public Sub ToGenitiveAndToAccusativeChangeTheEnding()
        Dim g As New Grammar.Grammar
        Assert.Equal("δρόμου", g.ToGenitive("δρόμος"))
        Assert.Equal("Παπαδάκη", g.ToGenitive("Παπαδάκης"))
        Assert.Equal("δρόμο", g.ToAccusative("δρόμος"))
        ' Upper-case input gives an upper-case result: "ΒΑΣΙΛΕΥΣ" becomes "ΒΑΣΙΛΕΑ".
        Assert.Equal("ΒΑΣΙΛΕΑ", g.ToAccusative("ΒΑΣΙΛΕΥΣ"))
    End Sub

    <Fact>
    Public Sub TheLongestMatchingEndingWins()
        Dim g As New Grammar.Grammar
        ' The genitive of "Πλάτων" is the word itself, just as "Γεωργίου" maps to itself above.
        Assert.Equal("Πλάτων", g.ToGenitive("Πλάτων"))
        Assert.Equal("Καραμανλούς", g.ToGenitive("Καραμανλές"))
        Assert.Equal("Παπαδέ", g.ToGenitive("Παπαδές"))
    End Sub

    <Fact>
    Public Sub AWordWithNoRuleOrNoTextComesBackAsItIs()
        Dim g As New Grammar.Grammar
        Assert.Equal("Smith", g.ToGenitive("Smith"))
        Assert.Equal("", g.ToAccusative(""))
        Assert.Null(g.ToGenitive(Nothing))
    End Sub

End Class
