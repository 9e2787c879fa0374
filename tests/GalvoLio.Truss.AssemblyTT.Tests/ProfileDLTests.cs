/*
 * Checks how ProfileDL spreads each joint's drop across the chord segments on either side of it.
 * Profile fills a two-segment left side, and the tests read DL, L_L_Drop and L_ML_Drop. Parallel
 * runs are disabled for the assembly because one test changes the static GLOBAL_SETTINGS.
 */
using System;
using System.Collections.Generic;
using GalvoLio.Truss.AssemblyTT.Roof.DL;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace GalvoLio.Truss.AssemblyTT.Tests
{
    public class ProfileDLTests
    {
        // A steep segment, then a flat one meeting a flat right side: the joint's drop is the help line's
        // distance from the chord edge; the flat joint at the ridge has none.
        private static ProfileDL Profile(ProfileDL profile)
        {
            // Pitches are in radians: PI/2 is a vertical segment and 0 is a flat one.
            profile.PitchL = new List<double> { Math.PI / 2, 0 };
            profile.PitchR = new List<double> { 0 };
            profile.L_L = new List<double> { 10, 20 };
            return profile;
        }

        [Fact]
        public void TopChordSegmentsLengthenUpToTheJointAndShortenAfterIt()
        {
            var profile = Profile(new ProfileDL(2, 0.5));

            // The first joint drops 0.5, so segment 10 grows to 10.5 and segment 20 shrinks to
            // 19.5. The total stays 30 because the two changes cancel.
            Assert.Equal(new List<double> { 0.5, 0 }, profile.DL, new Tolerance());
            Assert.Equal(new List<double> { 10.5, 19.5 }, profile.L_L_Drop, new Tolerance());
            Assert.Equal(30, profile.L_ML_Drop, 9);
        }

        [Theory]
        [InlineData(false, 1.0)]
        [InlineData(true, 1.5)]
        public void BottomChordSegmentsShortenUpToTheJointAndLengthenAfterIt(bool recalculate, double drop)
        {
            // This is a static setting. The finally block resets it to false so that later tests
            // see the default.
            GLOBAL_SETTINGS.RECALCULATE_BOTTOM_CHORDS = recalculate;
            try
            {
                var profile = Profile(new ProfileDL(2, 0.5, isBottom: true));

                // A drop of 1.0 gives 9 and 21. With recalculation the drop is 1.5, giving 8.5 and
                // 21.5.
                Assert.Equal(new List<double> { 10 - drop, 20 + drop }, profile.L_L_Drop, new Tolerance());
            }
            finally
            {
                GLOBAL_SETTINGS.RECALCULATE_BOTTOM_CHORDS = false;
            }
        }

        [Fact]
        public void SegmentsLeftOutOfTheCalculationKeepTheirLength()
        {
            var profile = Profile(new ProfileDL(2, 0.5));
            // Leaving out the first segment is expected to remove the drop from both sides of the
            // joint.
            profile.L_L_CalculateDL = new List<bool> { false, true };

            Assert.Equal(new List<double> { 10, 20 }, profile.L_L_Drop, new Tolerance());
        }

        private class Tolerance : IEqualityComparer<double>
        {
            public bool Equals(double x, double y) => Math.Abs(x - y) < 1e-9;
            /// <summary>
            /// A constant hash makes every comparison fall through to Equals, so sequence equality
            /// uses the 1e-9 tolerance.
            /// </summary>
            public int GetHashCode(double obj) => 0;
        }
    }
}
