' The value parsers: their rules and error paths.
Public Class ParserTests

    <Fact>
    Public Sub NullValueParser_lehnt_nur_Leeres_ab()
        ' Only Nothing and "" fail; a single space and the number 0 both pass. ErrorText then
        ' holds the fixed message.
        Dim p As New NullValueParser
        Assert.False(p.Parse(Nothing))
        Assert.False(p.Parse(""))
        Assert.True(p.Parse(" "))
        Assert.True(p.Parse(0))
        Assert.Equal("Wert darf nicht leer sein!", p.ErrorText)
    End Sub

    <Fact>
    Public Sub LiegIdParser_verlangt_genau_sechs_Ziffern()
        ' The constructor text becomes ErrorText. Six digits pass, whether given as string or
        ' integer. Five or seven digits, a letter, or Nothing all fail.
        Dim p As New LiegIdParser("Ungültige Liegenschafts-ID")
        Assert.True(p.Parse("100001"))
        Assert.True(p.Parse(123456))
        Assert.False(p.Parse("10001"))
        Assert.False(p.Parse("1000011"))
        Assert.False(p.Parse("10000a"))
        Assert.False(p.Parse(Nothing))
        Assert.Equal("Ungültige Liegenschafts-ID", p.ErrorText)
    End Sub

    <Fact>
    Public Sub CustomFormatParser_prueft_Muster_und_Leerwert()
        ' "123-ab" matches "###-??" but "12-ab" does not, and with AllowNull False, "" and Nothing
        ' fail as well. With AllowNull True, "" passes pattern "*" but not "#", while Nothing
        ' passes "#".
        Dim p As New CustomFormatParser("Format ###-??", "###-??", False)
        Assert.True(p.Parse("123-ab"))
        Assert.False(p.Parse("12-ab"))
        Assert.False(p.Parse(""))
        Assert.False(p.Parse(Nothing))
        Assert.False(p.AllowNull)
        Dim leerErlaubt As New CustomFormatParser("", "*", True)
        Assert.True(leerErlaubt.Parse(""))
        Assert.True(leerErlaubt.AllowNull)
        Assert.False(New CustomFormatParser("", "#", True).Parse(""))
        Assert.True(New CustomFormatParser("", "#", True).Parse(Nothing))
    End Sub

End Class
