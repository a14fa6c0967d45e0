using System;
using Annex_Data;
using Xunit;

namespace AnnexData.Tests
{
    [Collection("MELBERIA.UDL")]
    public class CommonTests
    {
        // The annex type is read from the reference number's first dash-separated segment.
        [Theory]
        [InlineData("IA-2024-0007", "1A")]
        [InlineData("II-2024-0007", "2")]
        [InlineData("III-2024-0007", "3")]
        [InlineData("IV-2024-0007", "4")]
        [InlineData("V-2024-0007", "5")]
        public void GetAnnexType_MapsPrefixToAnnex(string referenceNumber, string expected)
        {
            Assert.Equal(expected, Common.getAnnexType(referenceNumber));
        }

        [Theory]
        [InlineData("VI-2024-0007")]   // no such annex
        [InlineData("ia-2024-0007")]   // the prefix is case-sensitive
        [InlineData("IA2024")]         // no dash: the whole text is the prefix
        public void GetAnnexType_UnknownPrefixGivesEmpty(string referenceNumber)
        {
            Assert.Equal(string.Empty, Common.getAnnexType(referenceNumber));
        }

        [Fact]
        public void GetAnnexType_NullReferenceThrows()
        {
            Assert.Throws<NullReferenceException>(() => Common.getAnnexType(null));
        }
    }
}
