/*
 * Checks that every public static string or Bitmap property of Resources and NotTranslated yields
 * a value.
 */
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
        public void EveryGetterOfBothClassesReturnsAValue()
        {
            // Collects the type and property name of each getter that returns null, so a failure
            // lists exactly which resources are missing.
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
