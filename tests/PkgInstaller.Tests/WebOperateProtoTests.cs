using System.Collections.Generic;
using System.IO;
using Messages;
using Models;
using ProtoBuf;
using Xunit;

public class WebOperateProtoTests
{
    [Fact]
    public void BatchResponseCrossesTheWire()
    {
        ResultItem item = new ResultItem();
        item.SetItemName("a.ipa");
        item.SetItemNote("note");
        BatchResponse response = new BatchResponse();
        response.SetTitle("title");
        response.SetItems(new List<ResultItem> { item });

        MemoryStream wire = new MemoryStream();
        Serializer.Serialize(wire, response);
        wire.Position = 0;
        BatchResponse read = Serializer.Deserialize<BatchResponse>(wire);

        Assert.Equal("title", read.GetTitle());
        Assert.Null(read.GetMessage());
        Assert.Equal("a.ipa", read.GetItems()[0].GetItemName());
        Assert.Equal("note", read.GetItems()[0].GetItemNote());
    }
}
