using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace C1.Win.C1Themes.Design
{
    /// <summary>
    /// Represents UserControl for selecting theme names.
    /// </summary>
    [DesignTimeVisible(false)]
    [ToolboxItem(false)]
    public class ThemePropertyEditorControl : UserControl
    {
        /// <summary>
        /// Hosts a ThemeListBox filling the whole drop-down; the editor reads Value after the
        /// drop-down closes.
        /// </summary>
        private IWindowsFormsEditorService _service;
        private System.ComponentModel.IContainer components;
        private ThemeListBox _listBox;

        /// <summary>
        /// Creates a new instance of the ThemePropertyEditorControl class.
        /// </summary>
        public ThemePropertyEditorControl()
        {
            // InitializeComponent creates the list box, whose constructor fills the list from the
            // themes registered at that moment.
            InitializeComponent();
        }

        #region Public members

        /// <summary>
        /// Editor service used to close the drop-down.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public IWindowsFormsEditorService EditorService
        {
            get { return _service; }
            set { _service = value; }
        }

        /// <summary>
        /// The selected theme name
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string Value
        {
            get
            {
                // Null when nothing is selected; "(none)" and "(default)" come back as that text.
                return _listBox.SelectedName;
            }
            set
            {
                _listBox.SelectedName = value;
            }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool ShowDefaultTheme
        {
            get
            {
                return _listBox.ShowDefaultItem;
            }
            set
            {
                // Turning the item on or off rebuilds the list, which clears Value.
                _listBox.ShowDefaultItem = value;
            }
        }

        #endregion

        #region Event Handlers

        /// <summary>
        /// Closes the dropdown when the user clicks
        /// </summary>
        private void listBox_Click(object sender, EventArgs e)
        {
            // A click has already changed the selection, so closing here makes the clicked theme
            // the result. Keyboard moves the selection without closing.
            EditorService.CloseDropDown();
        }

        #endregion

        #region Cleanup

        /// <summary>
        /// Cleans up any resources being used.
        /// </summary>
        /// <param name="disposing">A value indicating whether unmanaged resources should be released.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #endregion

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        { 
            this._listBox = new ThemeListBox();
            this.SuspendLayout();

            this._listBox.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this._listBox.Dock = DockStyle.Fill;
            this._listBox.DrawMode = DrawMode.OwnerDrawVariable;
            this._listBox.FormattingEnabled = true;
            this._listBox.IntegralHeight = false;
            this._listBox.Location = new System.Drawing.Point(0, 0);
            this._listBox.Name = "tlbThemes";
            this._listBox.Size = new System.Drawing.Size(208, 244);
            this._listBox.TabIndex = 0;
            this._listBox.Click += new System.EventHandler(this.listBox_Click);

            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;

            this.Controls.Add(this._listBox);
            this.Name = "ThemePropertyEditorControl";
            this.Size = new System.Drawing.Size(208, 244);

            this.ResumeLayout(false);
        }

        #endregion
    }
}
