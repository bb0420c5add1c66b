/*
 * Works out once, lazily, whether the code runs under a designer or test host or at run time, and
 * keeps the answer in the static tri-state field that both properties read after calling
 * EnsureMode. The license manager's usage mode is checked first. Then come the entry-assembly or
 * module name, the process name and the app-domain manager type. A match marks design time and
 * switches the license context to design time.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Diagnostics;
using System.Reflection;

/// <summary>
/// Detects whether the code runs inside a designer host or at run time.
/// </summary>
static class DesignModeDetector
{
	// 0 - not checked yet, 1 - run time, -1 - design time
	private static int _mode;

	private static void EnsureMode()
	{
		// A non-zero value is cached, so the probes run at most once per app domain.
		if (_mode != 0)
			return;

		if (LicenseManager.UsageMode == LicenseUsageMode.Designtime) {
			_mode = -1;
			return;
		}

		// This is set to run time before probing. The empty catches make a probe that throws count
		// as no host.
		_mode = 1;
		bool designHost = IsDesignHostProcess();
		if (!designHost) {
			try {
				designHost = IsDevenvProcess();
			}
			catch {
			}
		}
		if (!designHost) {
			try {
				designHost = IsVsAppDomain();
			}
			catch {
			}
		}

		if (designHost) {
			_mode = -1;
			try {
				LicenseManager.CurrentContext = new DesigntimeLicenseContext();
			}
			catch {
			}
		}
	}

	internal static bool IsDesignHostProcess()
	{
		string name = Assembly.GetEntryAssembly()?.FullName;
		// This fallback covers the case where there is no entry assembly.
		if (name == null)
			name = Process.GetCurrentProcess()?.MainModule?.ModuleName;

		if (string.IsNullOrEmpty(name))
			return false;

		return IsAssemblyMatch(name, "XDesProc", "b03f5f7f11d50a3a")
			|| IsAssemblyMatch(name, "WpfSurface", "b03f5f7f11d50a3a")
			|| IsAssemblyMatch(name, "DesignToolsServer", "31bf3856ad364e35")
			|| IsAssemblyMatch(name, "testhost", "b03f5f7f11d50a3a")
			|| IsAssemblyMatch(name, "UserControlTestContainer", "b03f5f7f11d50a3a")
			|| "testhost.exe".Equals(name);
	}

	private static bool IsVsAppDomain()
	{
		try {
			return string.CompareOrdinal(AppDomain.CurrentDomain.DomainManager?.GetType().Name, "VsAppDomainManager") == 0;
		}
		catch {
			return false;
		}
	}

	private static bool IsDevenvProcess()
	{
		try {
			return Process.GetCurrentProcess().ProcessName.IndexOf("devenv", StringComparison.OrdinalIgnoreCase) > -1;
		}
		catch {
			return false;
		}
	}

	internal static bool IsRuntimeLicensed
	{
		get
		{
			EnsureMode();
			return _mode == 1;
		}
	}

	internal static bool IsDesignTime
	{
		get
		{
			EnsureMode();
			return _mode == -1;
		}
	}

	internal static bool IsAssemblyMatch(string asmFullName, string name, string pktoken)
	{
		try {
			// The name must start with the name and end with the token, ignoring case; "Foo,
			// Version=1.0, PublicKeyToken=abc" matches ("Foo", "abc").
			return asmFullName.StartsWith(name, StringComparison.OrdinalIgnoreCase)
				&& asmFullName.EndsWith(pktoken, StringComparison.OrdinalIgnoreCase);
		}
		catch {
			return false;
		}
	}
}
