''' <summary>
''' Checks the exact English words expected for numbers given as text or as a Double, covering whole
''' numbers, negatives, decimals and refused input.
''' </summary>
Public Class NumbertoWordsTests

    <Fact>
    Public Sub SpellsANumberGivenAsText()
        Assert.Equal("one million two hundred thirty four thousand five hundred sixty seven",
                     New NumbertoWords().NumberToWords("1234567"))
    End Sub

    ''' <summary>
    ''' Spaces between digit groups, as in 12 345, are expected to be ignored.
    ''' </summary>
    <Theory>
    <InlineData("0", "zero")>
    <InlineData("115", "one hundred fifteen")>
    <InlineData("2000", "two thousand")>
    <InlineData("12 345", "twelve thousand three hundred forty five")>
    <InlineData("999999999999998", "nine hundred ninety nine trillion nine hundred ninety nine billion nine hundred ninety nine million nine hundred ninety nine thousand nine hundred ninety eight")>
    Public Sub SpellsWholeNumbers(number As String, words As String)
        Assert.Equal(words, New NumbertoWords().NumberToWords(number))
    End Sub

    ''' <summary>
    ''' A leading minus and enclosing parentheses both mark a negative.
    ''' </summary>
    <Theory>
    <InlineData("-5", "negative five")>
    <InlineData("(12.50)", "negative twelve point five zero")>
    <InlineData("-0.5", "negative zero point five")>
    Public Sub SpellsNegatives(number As String, words As String)
        Assert.Equal(words, New NumbertoWords().NumberToWords(number))
    End Sub

    ''' <summary>
    ''' Digits after the point are read one at a time, zeros included; the dollar sign and comma are
    ''' expected to be skipped.
    ''' </summary>
    <Theory>
    <InlineData("0.05", "zero point zero five")>
    <InlineData("12.", "twelve point zero")>
    <InlineData("$1,234.56", "one thousand two hundred thirty four point five six")>
    Public Sub ReadsDecimalsADigitAtATime(number As String, words As String)
        Assert.Equal(words, New NumbertoWords().NumberToWords(number))
    End Sub

    ''' <summary>
    ''' The Double 1234.5 is expected to read as point five.
    ''' </summary>
    <Fact>
    Public Sub SpellsANumberGivenAsADouble()
        Assert.Equal("one thousand two hundred thirty four point five", New NumbertoWords().NumberToWords(1234.5))
    End Sub

    ''' <summary>
    ''' 999999999999998 is spelled but 999999999999999 is refused, so the expected limit lies
    ''' exactly between them.
    ''' </summary>
    <Theory>
    <InlineData("abc", "Invalid Number")>
    <InlineData("", "Invalid Number")>
    <InlineData("999999999999999", "Number too big")>
    <InlineData("1,000,000,000,000,000", "Number too big")>
    Public Sub RefusesWhatItCannotSpell(number As String, words As String)
        Assert.Equal(words, New NumbertoWords().NumberToWords(number))
    End Sub

End Class
