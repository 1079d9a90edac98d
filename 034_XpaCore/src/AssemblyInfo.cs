using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

// General Information about an assembly is controlled through the following 
// set of attributes. Change these attribute values to modify the information
// associated with an assembly.
[assembly: AssemblyTitle("XpaIP")] 
[assembly: AssemblyDescription("DLL to support Ip transport")] 
[assembly: AssemblyConfiguration("")]
[assembly: AssemblyCompany("Garteno International")] 
[assembly: AssemblyProduct("RDS")] 
[assembly: AssemblyCopyright("Copyright © 2009")] 
[assembly: AssemblyTrademark("")] 
[assembly: AssemblyCulture("")]		

// Setting ComVisible to false makes the types in this assembly not visible 
// to COM components.  If you need to access a type in this assembly from 
// COM, set the ComVisible attribute to true on that type.
[assembly: ComVisible(false)]

[assembly:AssemblyVersion("2.1.2.6")]
[assembly:AssemblyFileVersion("2.1.2.6")]
