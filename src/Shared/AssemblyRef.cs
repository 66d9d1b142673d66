/// <summary>
/// Gathers compile-time constants that describe the assembly. AssemblyName and Configuration are
/// composed from AssemblyVersion constants, so editing MajorMinor or Configuration there changes
/// them here when the code is recompiled.
/// </summary>
internal class AssemblyRef
{
	/// <summary>
	/// The name of the resource.
	/// </summary>
	public const string BaseResourceName = "Infragistics.Documents.Core.strings";

	internal const string AssemblyPrefix			= "Brarezo";
	internal const string AssemblyName				= AssemblyPrefix + ".Documents.Core.v" + Infragistics.Shared.AssemblyVersion.MajorMinor;
	internal const string AssemblyProduct			= AssemblyPrefix + ".Documents.Core";
	internal const string AssemblyDescriptionBase   = "Infragistics Document Core class library";
	internal const string Configuration				= Infragistics.Shared.AssemblyVersion.Configuration;
	internal const string ProductTitleSuffix		= "";
}
