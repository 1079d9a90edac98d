using System;
using System.IO;
using Garteno.XpaPublicInterface;
using Xunit;

namespace CommandLineInterface.Tests
{
    /// <summary>
    /// 012's factory loads the built CommandLineInterface.exe from its install folder into an
    /// application domain of its own; its facade is used across the domain's boundary.
    /// </summary>
    public class FacadeFactoryTests : CommandLine
    {
        [Fact]
        public void TheFactorysFacadeLoadsReadsAndSavesADataFileFromAnotherDomain()
        {
            using (var factory = new SfeFacadeFactory())
            {
                var facade = factory.CreateFacade(AppDomain.CurrentDomain.BaseDirectory);

                facade.LoadFile(InFolder("TM8100.m8p"), string.Empty);
                Assert.Equal("450.125000", facade.GetValue("RxFreq_t9k", 2));
                Assert.Throws<UiidNotFoundException>(() => facade.GetValue("NoSuchField", 1));

                facade.SaveFileAtDbVersion(InFolder("saved.m8p"), "1");
                Assert.Contains("Tier=TM8100", File.ReadAllLines(InFolder("saved.m8p")));
                Assert.Throws<SoftwareFeatureEnablerException>(() => facade.ValidateAndExtractSoftwareFeatureEnabler(InFolder("saved.m8p")));
            }
        }
    }
}
