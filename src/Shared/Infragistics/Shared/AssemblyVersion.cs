/*
 * Defines version and build constants that other constants are built from at compile time. The
 * private constructor keeps the class from being instantiated.
 */
namespace Infragistics.Shared
{
	using System;
	using System.Reflection;

	internal sealed class AssemblyVersion
	{
		public const string MajorMinor		= "12.1";
		public const string Build			= "20121";
		public const string Revision		= "2071";

		/// <summary>
		/// With the values above, this evaluates to "12.1.20121.2071", in
		/// major.minor.build.revision order.
		/// </summary>
		public const string Version			= MajorMinor + "." + Build + "." + Revision;
		public const string ToolBoxBitmapFolder	= "ToolboxBitmaps.CLR2.";
		public const string CompanyName		= "Infragistics Inc.";
		public const string EndCopyrightYear = "2012";
		public const string SatelliteContractVersion = "12.1.0.0";
		public const string Configuration   = "Release";

		
		// no need to instantiate this class
		private AssemblyVersion()
		{
		}
	}
}
