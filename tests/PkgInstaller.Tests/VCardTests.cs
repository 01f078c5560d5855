using System;
using quameVik.CoreFoundation;
using Xunit;

public class VCardTests
{
    [Fact]
    public void CardWrittenAndReadBackKeepsItsItems()
    {
        vCard card = new vCard();
        card.Emails.Add("ann@example.org", vLabelType.Other, "school");
        card.Dates.Add(new DateTime(2001, 2, 3));
        card.IMs.Add("ann99", vIMType.AIM, vLabelType.Other, string.Empty, "aim");
        card.NickNames.Add("Annie");

        string text = card.ToString();
        vCard read = vCard.Parse(text);

        Assert.Equal("ann@example.org", read.Emails[0].Value);
        Assert.Equal("school", read.Emails[0].Extend["X-ABLabel"]);
        Assert.Equal("2001-02-03", read.Dates[0].Value);
        Assert.Equal("aim:ann99", read.IMs[0].Value);
        Assert.Equal("Annie", read.NickNames[0].Value);
        Assert.Equal(text, read.ToString());
    }

    [Fact]
    public void FoldedLinesAreJoinedAndGroupLinesStayWithTheirItem()
    {
        string text = "BEGIN:VCARD\r\nVERSION:3.0\r\nFN:Ann\r\n Lee\r\nTEL;TYPE=CELL:123\r\n" +
            "item1.URL:http://example.org\r\nitem1.X-ABLabel:blog\r\nitem2.X-ABRELATEDNAMES:Bob\r\n" +
            "X-FOO:bar\r\nEND:VCARD\r\n";

        vCard card = vCard.Parse(text);

        Assert.Equal("AnnLee", card.Items[0].Value);
        Assert.Equal("TYPE=CELL", card.PhoneNumbers[0].Parameters);
        Assert.Equal("blog", card.Urls[0].Extend["X-ABLabel"]);
        Assert.Equal("Bob", card.RelatedNames[0].Value);
        Assert.Empty(card.RelatedNames[0].Extend);
        Assert.True(card.Items[1].IsCustom);
        Assert.False(card.Items[0].IsCustom);
    }
}
