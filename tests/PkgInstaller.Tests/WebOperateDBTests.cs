using System;
using System.IO;
using quameVik.CoreFoundation;
using Xunit;

public class WebOperateDBTests
{
    [Fact]
    public void StoreIsSavedAndLoadedAgain()
    {
        string path = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WebOperate.json");
        File.Delete(path);

        WebOperateDB empty = new WebOperateDB();
        empty.SaveDataTable();
        WebOperateDB db = new WebOperateDB();
        db.AddRow("{\"id\":1}");
        db.AddRow("{\"id\":2}");
        db.DeleteRow(db.GetAllRow()[0]);
        db.SaveDataTable();

        WebOperateDB loaded = new WebOperateDB();
        Assert.Equal(1, loaded.GetCount());
        Assert.Equal("{\"id\":2}", loaded.GetAllRow()[0][0]);
        File.Delete(path);
    }
}
