/*
 * Checks that AnyFeature asks about its feature codes in the order given and returns the first
 * answer other than NotLicensed, or NotLicensed when every code is unlicensed.
 */
using System.Collections.Generic;
using Garteno.XpaPublicInterface;
using Xunit;

namespace GartenoXpaPublicInterface.Tests
{
    public class FeatureTests
    {
        [Fact]
        public void AnyFeatureGivesTheFirstResultThatIsNotNotLicensed()
        {
            var states = new Dictionary<int, IsLicensedResult>
            {
                { 1, IsLicensedResult.NotLicensed },
                { 2, IsLicensedResult.Licensed },
                { 3, IsLicensedResult.ActionCancelled },
            };
            var asked = new List<int>();
            // Records each code asked, so the test can see where the search stopped.
            IsLicensedResult Check(int code)
            {
                asked.Add(code);
                return states[code];
            }

            Assert.Equal(IsLicensedResult.Licensed, new AnyFeature("hint", 1, 2, 3).ValidateFeatureIsLicensed(Check));
            Assert.Equal(new[] { 1, 2 }, asked);

            asked.Clear();
            Assert.Equal(IsLicensedResult.ActionCancelled, new AnyFeature("hint", 3, 2).ValidateFeatureIsLicensed(Check));
            // ActionCancelled also ends the search, so code 2 is never asked about.
            Assert.Equal(new[] { 3 }, asked);

            Assert.Equal(IsLicensedResult.NotLicensed, new AnyFeature("hint", 1).ValidateFeatureIsLicensed(Check));
        }
    }
}
