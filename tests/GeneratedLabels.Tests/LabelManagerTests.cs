using GeneratedLabels;
using Xunit;

namespace GeneratedLabels.Tests
{
    public class LabelManagerTests
    {
        [Fact]
        public void FieldAndItemLabelsAreFoundByUiid()
        {
            Assert.Equal("MPT Idle Display", FieldLabelManager.Instance.GetNavLabelByUIID("DSDBM_MPT_IDLE_DISPLAY", "TM8200"));
            Assert.Equal("Function Keys", ItemLabelManager.Instance.GetLabelByUIID("DSDBM_FN_KEY", "TM8200"));
        }

        [Fact]
        public void LabelsPreferTheTiersPackageAndTheAbbreviatedText()
        {
            var labels = FieldLabelManager.Instance;
            // Field labels ignore case; the abbreviated text is used for labels, never for navigation.
            Assert.Equal("Idle Display", labels.GetLabelByUIID("dsdbm_mpt_idle_display", "TM8200"));
            // A portable tier picks the portable package text, a mobile tier falls back to the plain one.
            Assert.Equal("Internal Mic Sensitivity", labels.GetLabelByUIID("DSDBM_MIC_SENSITIVITY_LEVEL", "TP9400"));
            Assert.Equal("Internal Microphone Sensitivity Level", labels.GetNavLabelByUIID("DSDBM_MIC_SENSITIVITY_LEVEL", "TP9400"));
            Assert.Equal("Microphone Sensitivity Level", labels.GetLabelByUIID("DSDBM_MIC_SENSITIVITY_LEVEL", "TM9400"));
        }
    }
}
