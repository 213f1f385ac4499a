using RaltaDex.DAL;
using System;
using Xunit;

namespace RaltaDex.Tests
{
    public class XParamTests
    {
        [Fact]
        public void ValuesAreRenderedAsTheSqlLiteralsThatQueriesInline()
        {
            Assert.Equal("'O''Brien'", new XParamString("@Name", "O'Brien").ValueToDBString());
            Assert.Equal("NULL", new XParamString("@Name", null, true).ValueToDBString());
            Assert.Equal("'20220310 08:05:00'", new XParamDateTime("@Date", new DateTime(2022, 3, 10, 8, 5, 0)).ValueToDBString());
            Assert.Equal("12.5", new XParamDecimal("@Weight", 12.5m).ValueToDBString());
            Assert.Equal("1", new XParamBool("@Sex", true).ValueToDBString());
            Assert.Equal("NULL", new XParamInt("@Cluster", null, true).ValueToDBString());
        }
    }
}
