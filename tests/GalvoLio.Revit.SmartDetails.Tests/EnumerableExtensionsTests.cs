using System;
using GalvoLio.Revit.SmartDetails.Extensions;
using Xunit;

namespace GalvoLio.Revit.SmartDetails.Tests
{
    public class EnumerableExtensionsTests
    {
        [Fact]
        public void GetMaxGivesTheFirstOfTheLargestAndRefusesAnEmptySequence()
        {
            Assert.Equal("bb", new[] { "a", "bb", "cc", "d" }.GetMax(x => x.Length));
            Assert.Throws<InvalidOperationException>(() => new string[0].GetMax(x => x.Length));
        }
    }
}
