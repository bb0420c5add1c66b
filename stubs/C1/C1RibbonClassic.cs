// Stand-in for ComponentOne C1Ribbon, classic C1.Win.C1Ribbon namespace (not served by any registry): each
// classic type derives from its twin in C1.Win.Ribbon (Ribbon.cs), so the program can pass classic items where
// the new ones are expected; RibbonItem is an interface that every classic item implements.
using System;
using System.Drawing;
using System.Linq;

namespace C1.Win.C1Ribbon
{
    public enum RibbonComboBoxStyle { DropDown, DropDownList }
    public enum DropDownAlignment { Default, Left, Right }
    public enum RibbonEventType { None = 0, SelectedTabChanged = 17 }

    /// <summary>What all classic ribbon items offer (each classic item is also a C1.Win.Ribbon.RibbonItem).</summary>
    public interface RibbonItem
    {
        string Name { get; set; }
        string Text { get; set; }
        object Tag { get; set; }
        bool Enabled { get; set; }
        bool Visible { get; set; }
        bool AllowImageScaling { get; set; }
        Image LargeImage { get; set; }
        Image SmallImage { get; set; }
    }

    public class RibbonEventArgs : EventArgs
    {
        public RibbonEventArgs(RibbonEventType eventType, object item) { EventType = eventType; Item = item; }
        public RibbonEventType EventType { get; }
        public object Item { get; }
    }
    public delegate void RibbonEventHandler(object sender, RibbonEventArgs e);

    public class C1Ribbon : C1.Win.Ribbon.C1Ribbon
    {
        public C1Ribbon() { }
        public new RibbonTab SelectedTab { get { return base.SelectedTab as RibbonTab; } set { base.SelectedTab = value; } }
        public new RibbonApplicationMenu ApplicationMenuHolder { get { return base.ApplicationMenuHolder as RibbonApplicationMenu; } set { base.ApplicationMenuHolder = value; } }
        public new RibbonQat QatHolder { get { return base.QatHolder as RibbonQat; } set { base.QatHolder = value; } }
        /// <summary>The quick access tool bar (made when first asked for).</summary>
        public new RibbonQat Qat { get { if (QatHolder == null) QatHolder = new RibbonQat(); return QatHolder; } }
        /// <summary>
        /// RibbonEvent is raised here only from OnSelectedTabChanged, with the newly selected tab
        /// as the item, whereas the classic library also raises it for other ribbon actions.
        /// </summary>
        public event RibbonEventHandler RibbonEvent;
        protected override void OnSelectedTabChanged(EventArgs e)
        {
            base.OnSelectedTabChanged(e);
            RibbonEvent?.Invoke(this, new RibbonEventArgs(RibbonEventType.SelectedTabChanged, SelectedTab));
        }
    }

    public class C1StatusBar : C1.Win.Ribbon.C1StatusBar { }
    public class RibbonTab : C1.Win.Ribbon.RibbonTab, RibbonItem { }
    public class RibbonGroup : C1.Win.Ribbon.RibbonGroup, RibbonItem { }
    public class RibbonButton : C1.Win.Ribbon.RibbonButton, RibbonItem { }
    public class RibbonToggleButton : C1.Win.Ribbon.RibbonToggleButton, RibbonItem { }
    public class RibbonCheckBox : C1.Win.Ribbon.RibbonCheckBox, RibbonItem { }
    public class RibbonTextBox : C1.Win.Ribbon.RibbonTextBox, RibbonItem { }
    public class RibbonNumericBox : C1.Win.Ribbon.RibbonNumericBox, RibbonItem { }
    public class RibbonLabel : C1.Win.Ribbon.RibbonLabel, RibbonItem { }
    public class RibbonSeparator : C1.Win.Ribbon.RibbonSeparator, RibbonItem { }
    public class RibbonProgressBar : C1.Win.Ribbon.RibbonProgressBar, RibbonItem { }
    public class RibbonToolBar : C1.Win.Ribbon.RibbonToolBar, RibbonItem { }
    public class RibbonQat : C1.Win.Ribbon.RibbonQat, RibbonItem { }
    public class RibbonApplicationMenu : C1.Win.Ribbon.RibbonApplicationMenu, RibbonItem { }
    public class RibbonBottomToolBar : C1.Win.Ribbon.RibbonBottomToolBar, RibbonItem { }
    public class RibbonTopToolBar : C1.Win.Ribbon.RibbonTopToolBar, RibbonItem { }
    public class RibbonConfigToolBar : C1.Win.Ribbon.RibbonConfigToolBar, RibbonItem { }

    public class RibbonComboBox : C1.Win.Ribbon.RibbonComboBox, RibbonItem
    {
        public new RibbonComboBoxStyle DropDownStyle
        {
            get { return (RibbonComboBoxStyle)(int)base.DropDownStyle; }
            set { base.DropDownStyle = (C1.Win.Ribbon.RibbonComboBoxStyle)(int)value; }
        }
        public DropDownAlignment DropDownAlign { get; set; }
    }

    public class RibbonFontComboBox : C1.Win.Ribbon.RibbonFontComboBox, RibbonItem { }
}
