/*
 * Checks what each XParam type hands to a command through ValueToDB.
 */
using RaltaDex.DAL;
using System;
using Xunit;

namespace RaltaDex.Tests
{
    public class XParamTests
    {
        [Fact]
        public void ValuesAreHandedToTheCommandAsTheDatabaseKeepsThem()
        {
            Assert.Equal("O'Brien", new XParamString("@Name", "O'Brien").ValueToDB());
            Assert.Equal(DBNull.Value, new XParamString("@Name", null, true).ValueToDB());
            // Dates go as yyyyMMdd HH:mm:ss text. A null with the third argument true becomes
            // DBNull.
            Assert.Equal("20220310 08:05:00", new XParamDateTime("@Date", new DateTime(2022, 3, 10, 8, 5, 0)).ValueToDB());
            Assert.Equal(12.5m, new XParamDecimal("@Weight", 12.5m).ValueToDB());
            Assert.Equal(true, new XParamBool("@Sex", true).ValueToDB());
            Assert.Equal(DBNull.Value, new XParamInt("@Cluster", null, true).ValueToDB());
        }
    }
}
