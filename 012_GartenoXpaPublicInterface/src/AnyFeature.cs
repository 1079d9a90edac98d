using System;
using System.Collections.Generic;
using System.Linq;

namespace Garteno.XpaPublicInterface
{
    /// <summary>
    /// Represents something can be orderd, e.g. a MixMode, a Feature Code.
    /// </summary>
    public class AnyFeature : IFeature
    {
        /// <summary>
        /// Gets any hint text for how to activate the feature, e.g. "the hardware fuse needs blowing".
        /// </summary>
        public string Hint { get; private set; }

        /// <summary>
        /// Gets the list of internal features.
        /// </summary>
        public IEnumerable<IFeature> SubFeatures { get; private set; }

        /// <summary>
        /// Initialises an instance of a Feature.
        /// </summary>
        /// <param name="hint">Any help text.</param>
        /// <param name="featureCodes">Any feature codes.</param>
        public AnyFeature(string hint, params int[] featureCodes)
        {
            this.Hint = hint;
            // ToArray builds the sub-features once, and each shares this hint. With no codes the
            // feature is never licensed. An explicit null array throws ArgumentNullException.
            this.SubFeatures = featureCodes.Select(f => new ExactFeature(f, hint)).ToArray();
        }

        /// <summary>
        /// Determines whether a feature is licensed.
        /// </summary>
        public IsLicensedResult ValidateFeatureIsLicensed(
            Func<int, IsLicensedResult> checkSfeEnabled)
        {
            // Sub-features are checked in the order of the codes given. The first result other
            // than NotLicensed is returned, so later codes are not checked.
            foreach (var europaResultsForValidState in SubFeatures)
            {
                var europaResult = europaResultsForValidState.ValidateFeatureIsLicensed(checkSfeEnabled);
                if ((europaResult == IsLicensedResult.Licensed) || 
                    (europaResult == IsLicensedResult.ActionCancelled) ||
                    (europaResult == IsLicensedResult.ActionFailed))
                {
                    return europaResult;
                }
            }

            return IsLicensedResult.NotLicensed;
        }
    }
}
