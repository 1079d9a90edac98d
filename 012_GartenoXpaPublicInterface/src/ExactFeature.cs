/*
 * Pairs a fixed integer feature code with a hint text, and answers IFeature's licence question by
 * handing that code to a caller-supplied check.
 */
using System;

namespace Garteno.XpaPublicInterface {
    public class ExactFeature : IFeature {

        public string Hint { get; private set; }
        public int FeatureCode { get; private set; }

        public ExactFeature( int featureCode, string hint ) {
            FeatureCode = featureCode;
            Hint = hint;
        }

        /// <summary>
        /// The delegate alone decides the result and the hint is not consulted, so a null delegate
        /// fails with NullReferenceException.
        /// </summary>
        public IsLicensedResult ValidateFeatureIsLicensed( Func<int, IsLicensedResult> checkSfeEnabled ) {
            return checkSfeEnabled( FeatureCode );
        }

    }

}//end namespace
