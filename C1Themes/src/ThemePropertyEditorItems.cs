/*
 * Shared list model and drawing code for the theme pickers. PopulateThemeList fills any IList with
 * ThemeListItem entries: "(none)", optionally "(default)", then the registered themes. The themes
 * are sorted with built-in (non-design-time) ones before user ones and by name within each group,
 * and the first item of each group carries that group's header text. MeasureItemHeight and
 * DrawItem share the same layout constants, so a header item is taller by the header band and
 * draws the band above its name. GetItemName and FindItemIndex map between indexes and display
 * names.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using C1.Win.C1Themes;

internal class ThemeListItem
{
    // Empty string means not to show group header.
    public string GroupHeader;
    public string DisplayName;

    public ThemeListItem()
    {
    }
}

internal static class ThemeListHelper
{
    #region Fields

    private const int _topMargin = 1;
    private const int _textMargin = 1;
    private const int _imageIndent = 5;
    private const int _groupHeaderSpacing = 2;
    private const int _previewSize = 14;

    private const string _sampleText = "012ABC";

    #endregion

    public static void PopulateThemeList(IList list, bool useDefaultTheme)
    {
        list.Clear();

        list.Add(new ThemeListItem() { DisplayName = "(none)" });

        if (useDefaultTheme)
        {
            list.Add(new ThemeListItem() { DisplayName = "(default)" });
        }

        // The query is deferred and runs in the foreach below, so the whole enumeration of the
        // theme collection happens while the lock is held.
        lock (C1ThemeController.ThemesLock)
        {
            var themes =
                from currentTheme in C1ThemeController.Themes
                orderby currentTheme.DesignTime, currentTheme.Name
                select currentTheme;

            bool showBuiltinGroup = true;
            bool showUserGroup = true;

            foreach (var theme in themes)
            {
                var item = new ThemeListItem()
                {
                    DisplayName = theme.Name
                };

                // Only the first theme of each group gets a header, and a group with no themes
                // gets none.
                if (!theme.DesignTime)
                {
                    if (showBuiltinGroup)
                    {
                        item.GroupHeader = DesignStrings.BuiltinThemes;
                        showBuiltinGroup = false;
                    }
                }
                else
                {
                    if (showUserGroup)
                    {
                        item.GroupHeader = DesignStrings.UserThemes;
                        showUserGroup = false;
                    }
                }

                list.Add(item);
            }
        }
    }

    /// <summary>
    /// Must match DrawItem's layout: the header band is 2*2 plus the font height, and the name row
    /// is 1 plus the font height plus 1; a 13-pixel font gives 15 without a header and 32 with one.
    /// </summary>
    public static int MeasureItemHeight(ThemeListItem item, Font font)
    {
        int height = 0;

        if (!string.IsNullOrEmpty(item.GroupHeader))
        {
            height += 2 * _groupHeaderSpacing + font.Height;
        }

        height += _topMargin + font.Height + _textMargin;

        return height;
    }

    public static void MeasureItem(IList items, Font font, MeasureItemEventArgs e)
    {
        e.ItemHeight = MeasureItemHeight((ThemeListItem)items[e.Index], font);
    }

    public static void DrawItem(IList items, Font font, DrawItemEventArgs e)
    {
        // Index -1 is drawn as an empty background with an optional focus rectangle only.
        ThemeListItem item = e.Index == -1 ? null : (ThemeListItem)items[e.Index];

        if (item == null)
        {
            e.DrawBackground();

            if ((e.State & DrawItemState.Focus) != 0)
            {
                ControlPaint.DrawFocusRectangle(e.Graphics, e.Bounds);
            }

            return;
        }

        Rectangle groupHeaderBounds = Rectangle.Empty;

        Rectangle themePreviewBounds = new Rectangle(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, 0);

        // A combo's edit portion (ComboBoxEdit) never draws the header, so only the name appears
        // there.
        if ((e.State & DrawItemState.ComboBoxEdit) == 0 &&
            item != null &&
            !string.IsNullOrEmpty(item.GroupHeader))
        {
            themePreviewBounds.Height = 2 * _groupHeaderSpacing + font.Height;

            e.Graphics.FillRectangle(SystemBrushes.Control, themePreviewBounds);

            // The header text gets a rectangle 2 pixels larger on each side than the filled band.
            groupHeaderBounds = Rectangle.Inflate(themePreviewBounds, _groupHeaderSpacing, _groupHeaderSpacing);

            using (Font headerFont = new Font(font, FontStyle.Bold))
            {
                TextRenderer.DrawText(e.Graphics, item.GroupHeader, headerFont, groupHeaderBounds, SystemColors.ControlText,
                    TextFormatFlags.EndEllipsis | TextFormatFlags.SingleLine | TextFormatFlags.VerticalCenter);
            }

            // Removing the band from the clip keeps the DrawBackground call below, which fills the
            // whole item bounds including the highlight, from painting over the header.
            e.Graphics.ExcludeClip(themePreviewBounds);
        }

        // The text area is everything below the band; bounds of height 32 with a 17-pixel band
        // leave 15 pixels of text.
        Rectangle textRect = new Rectangle(e.Bounds.X, themePreviewBounds.Bottom, e.Bounds.Width, e.Bounds.Height - themePreviewBounds.Height);

        // In the list, the text is indented by 5 pixels and that strip is clipped out, so the
        // selection highlight starts after the indent.
        if ((e.State & DrawItemState.ComboBoxEdit) == 0)
        {
            textRect.X += _imageIndent;
            textRect.Width -= _imageIndent;

            e.Graphics.ExcludeClip(new Rectangle(e.Bounds.X, themePreviewBounds.Bottom, _imageIndent, e.Bounds.Height - themePreviewBounds.Height));
        }

        e.DrawBackground();

        TextRenderer.DrawText(e.Graphics, item.DisplayName, font, textRect,
            ((e.State & DrawItemState.Selected) != 0) ? SystemColors.HighlightText : SystemColors.ControlText,
            TextFormatFlags.EndEllipsis | TextFormatFlags.SingleLine | TextFormatFlags.VerticalCenter);

        if ((e.State & DrawItemState.Focus) != 0)
        {
            ControlPaint.DrawFocusRectangle(e.Graphics, textRect);
        }
    }

    public static string GetItemName(IList items, int i)
    {
        // Out-of-range indexes, including -1 for no selection, give null.
        if (i < 0 || i >= items.Count) return null;

        return ((ThemeListItem)items[i]).DisplayName;
    }

    public static int FindItemIndex(IList items, string itemValue)
    {
        // Null or empty input returns -1 without searching.
        if (!string.IsNullOrEmpty(itemValue))
        {
            for (int i = 0; i < items.Count; ++i)
            {
                // Uses a case-sensitive compare, and the first match wins, so duplicate names
                // resolve to the earliest item.
                if (string.Compare(((ThemeListItem)items[i]).DisplayName, itemValue) == 0)
                {
                    return i;
                }
            }
        }

        return -1;
    }
}
