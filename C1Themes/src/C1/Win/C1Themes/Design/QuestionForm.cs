/*
 * Shows a Yes/No confirmation dialog and can remember the answer for each question under a key in
 * HKEY_CURRENT_USER. Question first reads that key's unnamed default value. A stored "1" or "0"
 * answers at once without showing anything; otherwise it shows the localized form and raises the
 * static ShowingDialog event just before the modal loop. If the check box is ticked, the answer is
 * saved back into that value. GetQuestionAnswer reads the same value without writing anything or
 * showing UI.
 */
using System;
using System.Windows.Forms;
using Microsoft.Win32;

using C1.Win.Localization;

namespace C1.Win.C1Themes.Design
{
    [EndUserLocalizeOptions]
    internal class QuestionForm : Form
    {
        /// <summary>
        /// Both answers live in the key's unnamed default value; any other stored value means no
        /// answer is remembered and the dialog is shown.
        /// </summary>
        private const string c_YesValue = "1";
        private const string c_NoValue = "0";

        private System.ComponentModel.IContainer components;

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public static event EventHandler ShowingDialog;

        protected CheckBox m_chkDisableQuestion;
        protected Button m_btnYes;
        protected Label m_lblQuestionText;
        protected Button m_btnNo;

        public QuestionForm()
        {
            InitializeComponent();

            // localize form & its children
            StringsManager.LocalizeControl(typeof(DesignStrings), this, typeof(QuestionForm));
        }

        private static void OnShowingDialog()
        {
            if (ShowingDialog != null)
                ShowingDialog(null, EventArgs.Empty);
        }

        /// <summary>
        /// Returns true only when the user chooses Yes; any registry error while opening or
        /// creating the key returns false without showing the dialog.
        /// </summary>
        public static bool Question(string questionText, string questionRegistryKey)
        {
            // Check registry
            RegistryKey registryKey;
            string stringValue;

            try
            {
                // Opened writable because the same handle is used after the dialog to save the
                // answer.
                registryKey = Registry.CurrentUser.OpenSubKey(questionRegistryKey, true);

                if (registryKey != null)
                {
                    stringValue = registryKey.GetValue(string.Empty, null) as string;

                    if (stringValue == c_YesValue)
                        return true;
                    if (stringValue == c_NoValue)
                        return false;
                }
                else
                {
                    // Creating the key here keeps registryKey non-null for the save step after the
                    // dialog.
                    registryKey = Registry.CurrentUser.CreateSubKey(questionRegistryKey);
                }
            }
            catch
            {
                return false;
            }

            // Show form
            using (QuestionForm questionForm = new QuestionForm())
            {
                questionForm.m_lblQuestionText.Text = questionText;

                OnShowingDialog();

                DialogResult dr = questionForm.ShowDialog();

                // Any result other than Yes is remembered as "0", including Escape (mapped to No
                // by CancelButton) and closing the window.
                if (questionForm.m_chkDisableQuestion.Checked)
                    registryKey.SetValue(string.Empty, (dr == DialogResult.Yes) ? c_YesValue : c_NoValue);

                return (dr == DialogResult.Yes);
            }
        }

        /// <summary>
        /// Read-only counterpart of Question: true or false for a remembered answer, null when the
        /// key or a recognized value is missing or reading throws.
        /// </summary>
        public static bool? GetQuestionAnswer(string questionRegistryKey)
        {
            try
            {
                RegistryKey registryKey = Registry.CurrentUser.OpenSubKey(questionRegistryKey);

                if (registryKey == null)
                    return null;

                string stringValue = registryKey.GetValue(string.Empty, null) as string;

                if (stringValue == c_YesValue)
                    return true;
                if (stringValue == c_NoValue)
                    return false;

                return null;
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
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
            this.m_chkDisableQuestion = new System.Windows.Forms.CheckBox();
            this.m_btnYes = new System.Windows.Forms.Button();
            this.m_lblQuestionText = new System.Windows.Forms.Label();
            this.m_btnNo = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // m_chkDisableQuestion
            // 
            this.m_chkDisableQuestion.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left |
                                               System.Windows.Forms.AnchorStyles.Right;
            this.m_chkDisableQuestion.AutoSize = true;
            this.m_chkDisableQuestion.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.m_chkDisableQuestion.Location = new System.Drawing.Point(12, 131);
            this.m_chkDisableQuestion.Name = "m_chkDisableQuestion";
            this.m_chkDisableQuestion.Size = new System.Drawing.Size(185, 18);
            this.m_chkDisableQuestion.TabIndex = 1;
            this.m_chkDisableQuestion.Text = "Do not show this message again";
            // 
            // m_btnYes
            // 
            this.m_btnYes.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            this.m_btnYes.DialogResult = System.Windows.Forms.DialogResult.Yes;
            this.m_btnYes.Location = new System.Drawing.Point(222, 128);
            this.m_btnYes.Name = "m_btnYes";
            this.m_btnYes.Size = new System.Drawing.Size(75, 23);
            this.m_btnYes.TabIndex = 2;
            this.m_btnYes.Text = "Yes";
            // 
            // m_lblQuestionText
            // 
            this.m_lblQuestionText.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom |
                                            System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.m_lblQuestionText.Location = new System.Drawing.Point(13, 13);
            this.m_lblQuestionText.Name = "m_lblQuestionText";
            this.m_lblQuestionText.Size = new System.Drawing.Size(365, 100);
            this.m_lblQuestionText.TabIndex = 0;
            this.m_lblQuestionText.Text = "m_lblQuestionText";
            // 
            // m_btnNo
            // 
            this.m_btnNo.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            this.m_btnNo.DialogResult = System.Windows.Forms.DialogResult.No;
            this.m_btnNo.Location = new System.Drawing.Point(303, 128);
            this.m_btnNo.Name = "m_btnNo";
            this.m_btnNo.Size = new System.Drawing.Size(75, 23);
            this.m_btnNo.TabIndex = 3;
            this.m_btnNo.Text = "No";
            // 
            // QuestionForm
            // 
            this.AcceptButton = this.m_btnYes;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.m_btnNo;
            this.ClientSize = new System.Drawing.Size(390, 163);
            this.Controls.Add(this.m_btnNo);
            this.Controls.Add(this.m_lblQuestionText);
            this.Controls.Add(this.m_btnYes);
            this.Controls.Add(this.m_chkDisableQuestion);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "QuestionForm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "C1Themes: Confirmation";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion
    }
}
