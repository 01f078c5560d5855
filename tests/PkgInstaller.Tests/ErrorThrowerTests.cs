using System;
using System.ComponentModel;
using System.Data;
using System.IO;
using ErrorHandling;
using Interop.Errors;
using Xunit;

public class ErrorThrowerTests
{
    [Fact]
    public void EachCodeThrowsItsException()
    {
        ErrorThrower.Report((ErrorCode)0);
        Assert.Equal("bad", Assert.Throws<ArgumentException>(() => ErrorThrower.Report((ErrorCode)1, "bad")).Message);
        Assert.Throws<FileNotFoundException>(() => ErrorThrower.Report((ErrorCode)4));
        Assert.Throws<NotSupportedException>(() => ErrorThrower.Report((ErrorCode)23));
        Assert.Throws<SyntaxErrorException>(() => ErrorThrower.Report((ErrorCode)0x10100));
        Assert.Throws<ApplicationException>(() => ErrorThrower.Report((ErrorCode)0x10408));
        Assert.Throws<InvalidEnumArgumentException>(() => ErrorThrower.Report((ErrorCode)0x10003));
    }

    [Fact]
    public void WarningCodesThrowOnlyWhenReportedAsWarnings()
    {
        for (int code = -128; code <= -121; code++)
        {
            ErrorThrower.Report((ErrorCode)code);
            ErrorCode warning = (ErrorCode)code;
            Assert.Throws<WarningException>(() => ErrorThrower.ReportWarning(warning));
        }
    }
}
