/*
 * Hosts a ThemeComboBox on a ToolStrip and re-raises the combo's SelectedIndexChanged as the
 * host's own event, with the host as sender. Wiring goes through the base class's subscribe and
 * unsubscribe hooks, so it follows whichever control is hosted. SelectedName passes straight
 * through to the combo.
 */
using System;
using System.Windows.Forms;

internal class ComboBoxToolStripHost : ToolStripControlHost
{
    private EventHandler _selectedIndexChanged;

    public ComboBoxToolStripHost() : base(new ThemeComboBox())
    {
    }

    protected virtual void RaiseSelectedIndexChanged(object sender, EventArgs e)
    {
        if (_selectedIndexChanged != null)
        {
            _selectedIndexChanged(this, e);
        }
    }

    protected override void OnSubscribeControlEvents(Control c)
    {
        base.OnSubscribeControlEvents(c);

        ((ThemeComboBox)c).SelectedIndexChanged += new
            EventHandler(RaiseSelectedIndexChanged);
    }

    protected override void OnUnsubscribeControlEvents(Control c)
    {
        base.OnUnsubscribeControlEvents(c);

        ((ThemeComboBox)c).SelectedIndexChanged -= new
            EventHandler(RaiseSelectedIndexChanged);
    }

    public ThemeComboBox ComboBox
    {
        get { return Control as ThemeComboBox; }
    }

    public string SelectedName
    {
        get
        {
            return ComboBox.SelectedName;
        }
        set
        {
            ComboBox.SelectedName = value;
        }
    }

    /// <summary>
    /// Handlers are kept in the host's own delegate, so they stay attached when the inner control's
    /// events are unsubscribed and subscribed again.
    /// </summary>
    public event EventHandler SelectedIndexChanged
    {
        add { _selectedIndexChanged += value; }
        remove { _selectedIndexChanged -= value; }
    }
}
