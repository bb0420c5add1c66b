using System;
using System.Reflection;

/// <summary>
/// Describes the licensed product with empty identity and the version of the executing assembly.
/// </summary>
class DefaultLicensedProduct : LicensedProduct
{
	public override Guid ProductId
	{
		get { return Guid.Empty; }
	}

	public override string ProductName
	{
		get { return string.Empty; }
	}

	public override Version ProductVersion
	{
		// GetExecutingAssembly is the assembly that contains this class, so this is the
		// component's version, not the host application's.
		get { return Assembly.GetExecutingAssembly().GetName().Version; }
	}

	public virtual string LicenseKey
	{
		get { return null; }
	}
}
