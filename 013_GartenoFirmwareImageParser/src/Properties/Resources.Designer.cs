using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.Globalization;
using System.Resources;

namespace Garteno.FirmwareImageParser.Properties
{
	[DebuggerNonUserCode]
	[GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")]
	internal class Resources
	{
		private static ResourceManager resourceMan;

		private static CultureInfo resourceCulture;

		internal Resources()
		{
		}

		[EditorBrowsable(EditorBrowsableState.Advanced)]
		internal static ResourceManager ResourceManager
		{
			get
			{
				if (ReferenceEquals(resourceMan, null))
				{
					ResourceManager temp = new ResourceManager("Garteno.FirmwareImageParser.Properties.Resources", typeof(Resources).Assembly);
					resourceMan = temp;
				}
				return resourceMan;
			}
		}

		[EditorBrowsable(EditorBrowsableState.Advanced)]
		internal static CultureInfo Culture
		{
			get
			{
				return resourceCulture;
			}
			set
			{
				resourceCulture = value;
			}
		}

		internal static string FileNotFound
		{
			get
			{
				return ResourceManager.GetString("FileNotFound", resourceCulture);
			}
		}

		internal static string firmwareApplication
		{
			get
			{
				return ResourceManager.GetString("firmwareApplication", resourceCulture);
			}
		}

		internal static string InvalidSrec
		{
			get
			{
				return ResourceManager.GetString("InvalidSrec", resourceCulture);
			}
		}

		internal static string ManifestCouldNotBeFound
		{
			get
			{
				return ResourceManager.GetString("ManifestCouldNotBeFound", resourceCulture);
			}
		}
	}
}
