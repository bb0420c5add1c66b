/*
 * Shows a modal warning dialog with caller-supplied text and remembers in a per-user registry key
 * when the user ticks the box to stop seeing it. ShowWarning checks that key's default value first
 * and shows nothing if it already holds the disable marker. IsWarningDisabled answers the same
 * question without creating the key.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Microsoft.Win32;
using System.Drawing;
using C1.Win.Localization;

namespace C1.Win.C1Themes
{
	/// <summary>
	/// Dialog that shows a warning which the user can choose not to see again.
	/// </summary>
	[C1.Win.Localization.EndUserLocalizeOptionsAttribute()]
	internal class WarningForm : Form
	{
		protected CheckBox m_chkDisableWarning;
		protected Button m_btnOk;
		protected Label m_lblWarningText;
		private System.ComponentModel.IContainer components;
		private const string c_DisableValue = "1";

		[EditorBrowsable(EditorBrowsableState.Never)]
		public static event EventHandler ShowingDialog;

		public WarningForm()
		{
			InitializeComponent();
			StringsManager.LocalizeControl(
				typeof(Strings),
				this,
				typeof(WarningForm));
		}

		static void OnShowingDialog()
		{
			if (ShowingDialog != null)
			{
				ShowingDialog(null, EventArgs.Empty);
			}
		}

		public static void ShowWarning(string warningText, string warningDisableRegistryKey)
		{
			RegistryKey key;

			try
			{
				key = Registry.CurrentUser.CreateSubKey(warningDisableRegistryKey);
				// Any registry failure returns without showing the dialog.
				if (key.GetValue(string.Empty, null) as string == c_DisableValue)
				{
					return;
				}
			}
			catch
			{
				return;
			}

			using (WarningForm form = new WarningForm())
			{
				form.m_lblWarningText.Text = warningText;
				// Subscribers to ShowingDialog are notified before the modal dialog blocks.
				OnShowingDialog();
				form.ShowDialog();
				if (form.m_chkDisableWarning.Checked)
				{
					// The key opened before the dialog is reused to store the disable marker in
					// its default value.
					key.SetValue(string.Empty, c_DisableValue);
				}
			}
		}

		public static bool IsWarningDisabled(string warningDisableRegistryKey)
		{
			RegistryKey key;

			try
			{
				// OpenSubKey does not create the key, so a key that was never written reads as not
				// disabled; an exception counts as disabled, matching ShowWarning.
				key = Registry.CurrentUser.OpenSubKey(warningDisableRegistryKey);
				if (key == null)
				{
					return false;
				}

				return key.GetValue(string.Empty, null) as string == c_DisableValue;
			}
			catch
			{
				return true;
			}
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.m_chkDisableWarning = new System.Windows.Forms.CheckBox();
			this.m_btnOk = new System.Windows.Forms.Button();
			this.m_lblWarningText = new System.Windows.Forms.Label();
			this.SuspendLayout();
			// 
			// m_chkDisableWarning
			// 
			this.m_chkDisableWarning.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
				| System.Windows.Forms.AnchorStyles.Right));
			this.m_chkDisableWarning.AutoSize = true;
			this.m_chkDisableWarning.FlatStyle = System.Windows.Forms.FlatStyle.System;
			this.m_chkDisableWarning.Location = new System.Drawing.Point(12, 131);
			this.m_chkDisableWarning.Name = "m_chkDisableWarning";
			this.m_chkDisableWarning.Size = new System.Drawing.Size(178, 18);
			this.m_chkDisableWarning.TabIndex = 0;
			this.m_chkDisableWarning.Text = "Don\'t show this message again";
			// 
			// m_btnOk
			// 
			this.m_btnOk.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.m_btnOk.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.m_btnOk.Location = new System.Drawing.Point(303, 128);
			this.m_btnOk.Name = "m_btnOk";
			this.m_btnOk.Size = new System.Drawing.Size(75, 23);
			this.m_btnOk.TabIndex = 1;
			this.m_btnOk.Text = "OK";
			// 
			// m_lblWarningText
			// 
			this.m_lblWarningText.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
				| System.Windows.Forms.AnchorStyles.Left)
				| System.Windows.Forms.AnchorStyles.Right)));
			this.m_lblWarningText.Location = new System.Drawing.Point(13, 13);
			this.m_lblWarningText.Name = "m_lblWarningText";
			this.m_lblWarningText.Size = new System.Drawing.Size(365, 100);
			this.m_lblWarningText.TabIndex = 2;
			this.m_lblWarningText.Text = "lblWarningText";
			// 
			// WarningForm
			// 
			this.AcceptButton = this.m_btnOk;
			this.CancelButton = this.m_btnOk;
			this.ClientSize = new System.Drawing.Size(390, 163);
			this.Controls.Add(this.m_lblWarningText);
			this.Controls.Add(this.m_btnOk);
			this.Controls.Add(this.m_chkDisableWarning);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "WarningForm";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = DesignStrings.Warning;
			this.ResumeLayout(false);
			this.PerformLayout();
		}
		#endregion
	}
}
