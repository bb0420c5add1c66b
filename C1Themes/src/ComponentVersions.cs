/*
 * Version constants for the theme file format. Each block pairs a format number with a framework
 * build and joins them with a space into the string that C1Theme parses, so "1.1" and
 * "4.5.20141.20" give "1.1 4.5.20141.20". The Version fields turn the format numbers alone into
 * System.Version values.
 */
using System;

internal static class ComponentVersions
{
	internal const string Framework45 = "4.5";

	#region Version 1.0 strings
	internal const string Format10 = "1.0";
	internal const string Framework45Build20133 = "4.5.20133.12";
	internal const string Format10Framework45Build20133 = Format10 + " " + Framework45Build20133;
	#endregion

	#region Version 1.1 strings
	internal const string Format11 = "1.1";
	internal const string Framework45Build20141 = "4.5.20141.20";
	internal const string Format11Framework45Build20141 = Format11 + " " + Framework45Build20141;
	#endregion

	#region Version 1.1.1 strings
	internal const string Format111 = "1.1.1";
	internal const string Framework45Build20141Rev30 = "4.5.20141.30";
	internal const string Format111Framework45Build20141Rev30 = Format111 + " " + Framework45Build20141Rev30;
	#endregion

	#region Version 1.1.2 strings
	internal const string Format112 = "1.1.2";
	internal const string Framework45Build20202 = "4.5.20202.429";
	internal const string Format112Framework45Build20202 = Format112 + " " + Framework45Build20202;
	#endregion

	#region Version 1.1.3 strings
	internal const string Format113 = "1.1.3";
	/// <summary>
	/// Holds the same build as the 1.1.2 block, so the two joined strings differ only in their
	/// format number.
	/// </summary>
	internal const string Framework45Build20202Alt = "4.5.20202.429";
	internal const string Format113Framework45Build20202Alt = Format113 + " " + Framework45Build20202Alt;
	#endregion

	#region Versions
	/// <summary>
	/// Each format string has two or three parts, enough for the Version constructor.
	/// </summary>
	internal static readonly Version FormatVersion10 = new Version(Format10);
	internal static readonly Version FormatVersion11 = new Version(Format11);
	internal static readonly Version FormatVersion111 = new Version(Format111);
	internal static readonly Version FormatVersion112 = new Version(Format112);
	internal static readonly Version FormatVersion113 = new Version(Format113);
	#endregion
}
