using System;
using QuotesQualifying;
using Xunit;

public class QuotesTests
{
    [Fact]
    public void SplitReadsPlainQuotedDoubledAndEmptyFields()
    {
        Assert.Equal(new[] { "a", "b|c", "say \"hi\"", "", "d" },
            Quotes.Split("a|\"b|c\"|\"say \"\"hi\"\"\"||d", '|'));
        Assert.Equal(new[] { "x", "" }, Quotes.Split("\"x\"|\"\"", '|'));
        Assert.Equal(new[] { "a", "" }, Quotes.Split("a|", '|'));
        Assert.Equal(new[] { "x", "" }, Quotes.Split("\"x\"|", '|'));
    }

    [Theory]
    [InlineData("\"open")]
    [InlineData("\"a\"b")]
    public void SplitRefusesBadQuoting(string line)
    {
        var e = Assert.Throws<ApplicationException>(() => Quotes.Split(line, ','));
        Assert.Equal("Invalid Quote Format", e.Message);
    }

    [Fact]
    public void GetQuoteStringJoinsRowsAndSplitReadsThemBack()
    {
        Assert.Equal("\"a\",\"b\"\"c\"", Quotes.GetQuoteString(new[] { "a", "b\"c" }));
        var rows = new string[,] { { "1", "x|y" }, { "2", "" } };
        string text = Quotes.GetQuoteString(rows, '|');
        Assert.Equal("\"1\"|\"x|y\"\r\n\"2\"|\"\"", text);
        Assert.Equal(new[] { "1", "x|y" }, Quotes.Split(text.Split('\r')[0], '|'));
    }
}
