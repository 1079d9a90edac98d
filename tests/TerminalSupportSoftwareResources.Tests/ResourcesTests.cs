using System.Drawing;
using System.Linq;
using System.Reflection;
using TerminalSupportSoftwareResources;
using TerminalSupportSoftwareResources.Properties;
using Xunit;

namespace TerminalSupportSoftwareResources.Tests
{
    public class ResourcesTests
    {
        [Fact]
        public void ReturnsAStringAndAnImage()
        {
            Assert.Equal("Site {0} [{1}]", Resources.Site_Tk0__Tk1_);
            Assert.Equal("Site 3 [North]", string.Format(Resources.Site_Tk0__Tk1_, 3, "North"));
            Bitmap green = NotTranslated.Green;
            Assert.NotNull(green);
            Assert.True(green.Width > 0);
        }

        [Fact]
        public void EveryGetterOfBothClassesReturnsAValue()
        {
            var missing = new[] { typeof(Resources), typeof(NotTranslated) }
                .SelectMany(t => t.GetProperties(BindingFlags.Public | BindingFlags.Static))
                .Where(p => p.PropertyType == typeof(string) || p.PropertyType == typeof(Bitmap))
                .Where(p => p.GetValue(null) == null)
                .Select(p => p.DeclaringType.Name + "." + p.Name)
                .ToList();
            Assert.Empty(missing);
        }
    }
}
