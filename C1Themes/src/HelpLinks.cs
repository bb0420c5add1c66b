using System.Windows.Forms;

#region * Links

/// <summary>
/// Provides static properties that return string URLs for browsing
///	important licensing topics.
/// </summary>
static class HelpLinks
{
	/// <summary>
	/// Returns the getting started page.
	/// </summary>
	public static string GetStartedUrl
	{
		// Each getter returns a constant string. Nothing is validated, fetched or opened here.
		get
		{
			return "https://developer.vendor.example/get-started/";
		}
	}

	/// <summary>
	/// Returns page for activation help.
	/// </summary>
	public static string GetStartedUrlAlternate
	{
		get
		{
			return "https://developer.vendor.example/get-started/";
		}
	}

	/// <summary>
	/// Returns place where user can buy or evaluate current control.
	/// </summary>
	public static string PricingUrl
	{
		get
		{
			return "http://developer.vendor.example/pricing";
		}
	}

	/// <summary>
	/// Returns 'retrieve code for online license' page.
	/// </summary>
	public static string OnlineLicenseUrl
	{
		get
		{
			return "http://developer.vendor.example/docs/license/online-license/overview.html";
		}
	}

	/// <summary>
	/// Returns activation FAQ page.
	/// </summary>
	public static string FaqUrl
	{
		get
		{
			return "https://developer.vendor.example/sales/faq/";
		}
	}
}

#endregion
