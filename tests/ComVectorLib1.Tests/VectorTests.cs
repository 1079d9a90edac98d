/*
 * Exercises the vector containers through their public members only: a helper builds a string
 * vector with a chosen option base, and each test checks the positions that searches, replacements
 * and moves report or leave behind. With option base one, every index passed in or returned counts
 * from 1, and a missing item is reported as -1.
 */
using ComVectorLib1;
using Xunit;

namespace ComVectorLib1.Tests
{
    public class VectorTests
    {
        /// <summary>
        /// OptionBase is set before any Add, so every index the test later reads already follows
        /// that base.
        /// </summary>
        private static VString Strings(CVOptBase optionBase, params string[] items)
        {
            var vector = new VString { OptionBase = optionBase };
            foreach (var item in items)
            {
                vector.Add(item);
            }
            return vector;
        }

        [Fact]
        public void FindSearchesForwardsOrBackwardsAndSortedVectorsByBinarySearch()
        {
            var vector = Strings(CVOptBase.optBaseOne, "a", "b", "a", "c");
            // "a" sits at positions 1 and 3: a forward search gives the first of them and a
            // reverse search gives the last.
            Assert.Equal(1, vector.Find("a", CVSearchDirection.searchForward));
            Assert.Equal(3, vector.Find("a", CVSearchDirection.searchReverse));
            Assert.Equal(-1, vector.Find("z", CVSearchDirection.searchForward));

            // Sorted is set before the adds. Find(30) returning 3 shows the items are held as 10,
            // 20, 30, and 25, which falls between two items, still gives -1.
            var sorted = new VLong { OptionBase = CVOptBase.optBaseOne, Sorted = true };
            sorted.Add(30);
            sorted.Add(10);
            sorted.Add(20);
            Assert.Equal(3, sorted.Find(30, CVSearchDirection.searchForward));
            Assert.Equal(-1, sorted.Find(25, CVSearchDirection.searchForward));
        }

        [Fact]
        public void FindMatchesCountMatchesAndReplaceTreatEveryEqualItem()
        {
            var vector = Strings(CVOptBase.optBaseOne, "a", "b", "a", "c");

            int[] matches;
            // On a miss FindMatches returns false and an empty array, not null, because
            // Assert.Empty would throw on null.
            Assert.True(vector.FindMatches("a", out matches));
            Assert.Equal(new[] { 1, 3 }, matches);
            Assert.False(vector.FindMatches("z", out matches));
            Assert.Empty(matches);
            Assert.Equal(2, vector.CountMatches("a"));

            vector.Replace("a", "x");
            Assert.Equal(new[] { "x", "b", "x", "c" }, vector.ToArray());
        }

        [Fact]
        public void OptionBaseShiftsEveryPublicIndex()
        {
            var zero = Strings(CVOptBase.optBaseZero, "a", "b", "c");
            var one = Strings(CVOptBase.optBaseOne, "a", "b", "c");

            // The same first item is index 0 under base zero and index 1 under base one. With
            // three items, only 1 to 3 are in range under base one.
            Assert.Equal("a", zero[0]);
            Assert.Equal("a", one[1]);
            Assert.Equal("c", one[3]);
            Assert.False(one.IsInRange(0));
            Assert.True(one.IsInRange(3));
            Assert.False(one.IsInRange(4));

            // Insert at 1 gives z, a, b, c. RemoveAt(3) then drops b, the third item, which leaves
            // z, a, c.
            one.Insert("z", 1);
            one.RemoveAt(3);
            Assert.Equal(new[] { "z", "a", "c" }, one.ToArray());
        }

        [Fact]
        public void MoveUpAndMoveDownSwapNeighboursAndIgnoreTheEnds()
        {
            var vector = Strings(CVOptBase.optBaseOne, "a", "b", "c");

            // MoveUp(2) swaps items 2 and 1, and MoveDown(2) then swaps items 2 and 3. Moving the
            // first item up or the last item down changes nothing.
            vector.MoveUp(2);
            Assert.Equal(new[] { "b", "a", "c" }, vector.ToArray());
            vector.MoveDown(2);
            Assert.Equal(new[] { "b", "c", "a" }, vector.ToArray());

            vector.MoveUp(1);
            vector.MoveDown(3);
            Assert.Equal(new[] { "b", "c", "a" }, vector.ToArray());
        }
    }
}
