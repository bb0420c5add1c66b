/*
 * Loads fonts embedded as resources into a private collection, indexes the fonts installed on the
 * system, and hands out Font objects by family name. The constructor builds both indexes once,
 * first writing each embedded font to a per-user folder so it can be loaded from a file; every
 * later lookup or listing reads only those dictionaries. A requested name is tried among embedded
 * families, then installed ones, then falls back to Arial. Requested style flags are trimmed to
 * what the chosen family offers, and a test font confirms the final style.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Drawing;
using Microsoft.VisualBasic.CompilerServices;
using System.Resources;

using System.IO;

using System.Globalization;

namespace Elribex.Foundation.Basics.Fonts;

public class FontFactory
{

    public enum FontSource
    {
        none,
        installed,
        special,
        // GetListOfFonts leaves out the source given: the names below say what remains.
        All = none,
        InstalledOnly = special,
        CollectionsOnly = installed

    }

    private System.Drawing.Text.PrivateFontCollection SpecialFonts;
    private System.Drawing.Text.InstalledFontCollection InstalledFonts;
    /// <summary>
    /// Maps each resource key to the .ttf path that was loaded into SpecialFonts.
    /// </summary>
    private Dictionary<string, string> SpecialFontsToFile;
    /// <summary>
    /// Only the keys are used by lookups and listings; each value is a fixed tag naming the source.
    /// </summary>
    private Dictionary<string, string> InstalledFontsNameList;
    private Dictionary<string, string> SpecialFontsNameList;
    /// <summary>
    /// Family name to its position in SpecialFonts.Families, so a lookup can fetch the family
    /// directly instead of searching by name.
    /// </summary>
    private Dictionary<string, int> SpecialFontsToIndex;
    private Dictionary<string, int> InstalledFontsToIndex;
    private string TempFontFolder;
    private bool HaveReadSpecialFonts;

    public FontFactory()
    {
        SpecialFonts = null;
        InstalledFonts = null;
        SpecialFontsToFile = null;
        InstalledFontsNameList = null;
        SpecialFontsNameList = null;
        SpecialFontsToIndex = null;
        InstalledFontsToIndex = null;
        // TempFontFolder must be set before ManageSpecialFonts writes into it. Both managers run
        // here, so every dictionary exists before any public method reads it.
        TempFontFolder = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Elribex", "SpecialFonts");
        HaveReadSpecialFonts = false;
        ManageSpecialFonts();
        ManageInstalledFonts();
    }

    public void CreateSubSet(string sourceText, Uri fontURI)
    {

    }

    public System.Drawing.Font GetFontOrDefault(string FontName, float Size = 10, System.Drawing.FontStyle FontStyle = System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit Unit = GraphicsUnit.Point)
    {
        // HasFlag splits the combined style into separate booleans. Regular is 0, so it yields all
        // false, and Bold|Underline yields Bold and Underline true.
        return GetFontOrDefault(FontName, Size, FontStyle.HasFlag(System.Drawing.FontStyle.Italic), FontStyle.HasFlag(System.Drawing.FontStyle.Bold), FontStyle.HasFlag(System.Drawing.FontStyle.Underline), FontStyle.HasFlag(System.Drawing.FontStyle.Strikeout), Unit);
    }

    public System.Drawing.Font GetFontOrDefault(string FontName, float Size, bool Italic = false, bool Bold = false, bool Underline = false, bool StrikeOut = false, System.Drawing.GraphicsUnit Unit = GraphicsUnit.Point)
    {
        System.Drawing.FontFamily FontFamily = null;
        System.Drawing.FontStyle FontStyle;
        // Embedded families are checked first, so an embedded font hides an installed family with
        // the same name.
        if (SpecialFontsNameList.ContainsKey(FontName))
        {
            int FontIndex = SpecialFontsToIndex[FontName];
            FontFamily = SpecialFonts.Families[FontIndex];
        }

        if (FontFamily == null && InstalledFontsNameList.ContainsKey(FontName))
        {
            int FontIndex = InstalledFontsToIndex[FontName];
            FontFamily = InstalledFonts.Families[FontIndex];
        }

        // Unknown names do not fail; they get Arial with whatever requested styles Arial supports.
        if (FontFamily == null)
            FontFamily = new System.Drawing.FontFamily("Arial");

        FontStyle = GetFontStyleFromFlags(FontFamily, Italic, Bold, Underline, StrikeOut);

        return new System.Drawing.Font(FontFamily, Size, FontStyle, Unit);
    }

    public System.Drawing.FontStyle GetFontStyleFromFlags(System.Drawing.FontFamily FontFamily, bool Italic = false, bool Bold = false, bool Underline = false, bool StrikeOut = false)
    {
        // Flags are ORed as ints. For example, Italic (2) plus Underline (4) gives 6, and a
        // requested Italic the family lacks is simply dropped.
        int style = 0;

        if (Italic && FontFamily.IsStyleAvailable(System.Drawing.FontStyle.Italic))
            style = style | (int)System.Drawing.FontStyle.Italic;
        if (Bold && FontFamily.IsStyleAvailable(System.Drawing.FontStyle.Bold))
            style = style | (int)System.Drawing.FontStyle.Bold;
        if (Underline && FontFamily.IsStyleAvailable(System.Drawing.FontStyle.Underline))
            style = style | (int)System.Drawing.FontStyle.Underline;
        if (StrikeOut && FontFamily.IsStyleAvailable(System.Drawing.FontStyle.Strikeout))
            style = style | (int)System.Drawing.FontStyle.Strikeout;

        // A combination of individually available styles can still fail to build a font, so it is
        // confirmed by an actual construction.
        return GetConfirmedOrDefaultFontStyle(FontFamily, (System.Drawing.FontStyle)style);
    }

    public System.Drawing.FontStyle GetConfirmedOrDefaultFontStyle(System.Drawing.FontFamily Fontfamily, System.Drawing.FontStyle Style)
    {
        System.Drawing.FontStyle FontStyle;

        try
        {
            // The Font constructor throws when the family cannot render this style, which sends
            // control to the fallback chain below.
            Font TestFont = new Font(Fontfamily, 10F, Style);
            FontStyle = Style;
        }
        catch (Exception ex)
        {
            // Records the exception in the Visual Basic runtime's Err state; every exit from this
            // block clears it again.
            ProjectData.SetProjectError(ex);

            // Fallbacks are tried in a fixed order: Regular, Bold, Italic, Underline, Strikeout,
            // with the first available one returned.
            if (Fontfamily.IsStyleAvailable(System.Drawing.FontStyle.Regular))
            {
                FontStyle = System.Drawing.FontStyle.Regular;
                ProjectData.ClearProjectError();
                return FontStyle;
            }

            if (Fontfamily.IsStyleAvailable(System.Drawing.FontStyle.Bold))
            {
                FontStyle = System.Drawing.FontStyle.Bold;
                ProjectData.ClearProjectError();
                return FontStyle;
            }

            if (Fontfamily.IsStyleAvailable(System.Drawing.FontStyle.Italic))
            {
                FontStyle = System.Drawing.FontStyle.Italic;
                ProjectData.ClearProjectError();
                return FontStyle;
            }

            if (Fontfamily.IsStyleAvailable(System.Drawing.FontStyle.Underline))
            {
                FontStyle = System.Drawing.FontStyle.Underline;
                ProjectData.ClearProjectError();
                return FontStyle;
            }

            if (Fontfamily.IsStyleAvailable(System.Drawing.FontStyle.Strikeout))
            {
                FontStyle = System.Drawing.FontStyle.Strikeout;
                ProjectData.ClearProjectError();
                return FontStyle;
            }

            // If the family reports none of these styles, Regular is returned anyway.
            FontStyle = System.Drawing.FontStyle.Regular;

            ProjectData.ClearProjectError();
        }

        return FontStyle;
    }

    public List<string> GetListOfFonts(FontSource ExcludeFontSource = FontSource.none)
    {
        List<string> output = new List<string>();
        // Installed names come first, then embedded names. A name present in both sources appears
        // twice in the result.
        if (ExcludeFontSource != FontSource.installed)
            output.AddRange(InstalledFontsNameList.Keys.ToList<string>());
        if (ExcludeFontSource != FontSource.special)
            output.AddRange(SpecialFontsNameList.Keys.ToList<string>());
        return output;
    }

    public List<string> GetListOfSpecialFonts()
    {
        return SpecialFontsNameList.Keys.ToList<string>();
    }

    public List<string> GetListOfInstalledFonts()
    {
        return InstalledFontsNameList.Keys.ToList<string>();
    }

    private void ManageSpecialFonts()
    {
        SpecialFonts = new System.Drawing.Text.PrivateFontCollection();
        SpecialFontsToFile = new Dictionary<string, string>();
        SpecialFontsNameList = new Dictionary<string, string>();
        SpecialFontsToIndex = new Dictionary<string, int>();
        bool FontFolderExists = Directory.Exists(TempFontFolder);

        // Passing true for both flags lets the set be loaded on demand and fall back to parent
        // cultures, down to the neutral resources.
        System.Resources.ResourceSet SpecialFontsSet = My.Resources.SpecialFonts.ResourceManager.GetResourceSet(CultureInfo.CurrentCulture, true, true);


        var ParameterEnum = SpecialFontsSet.GetEnumerator();


        while (ParameterEnum.MoveNext())
        {
            DictionaryEntry Entry = ParameterEnum.Current == null ? default(DictionaryEntry) : (DictionaryEntry)ParameterEnum.Current;
            string FontTypeName = Entry.Key.ToString();
            byte[] FontFile = (byte[])My.Resources.SpecialFonts.ResourceManager.GetObject(FontTypeName, System.Globalization.CultureInfo.CurrentCulture);

            // Each resource key becomes the file name, so keys must be unique, valid file names.
            string FontFilePath = Path.Combine(TempFontFolder, FontTypeName + ".ttf");

            // Creation is attempted only while the folder is missing. If it still does not exist,
            // the loop stops, but families already added are indexed below.
            if (!FontFolderExists)
            {
                System.IO.Directory.CreateDirectory(TempFontFolder);
                FontFolderExists = Directory.Exists(TempFontFolder);
            }

            if (FontFolderExists)
            {
                if (SpecialFonts == null)
                    SpecialFonts = new System.Drawing.Text.PrivateFontCollection();

                // An existing file is kept as is, so the files persist across runs and are written
                // only once.
                if (!File.Exists(FontFilePath))
                    File.WriteAllBytes(FontFilePath, FontFile);

                // A family is loaded only when its file is actually on disk.
                if (File.Exists(FontFilePath))
                {
                    SpecialFontsToFile.Add(FontTypeName, FontFilePath);

                    SpecialFonts.AddFontFile(FontFilePath);
                }
            }
            else
            {
                break;
            }

        }

        // Indexing happens after every file is loaded, so each stored index matches the final
        // Families order that GetFontOrDefault reads.
        for (int i = 0, loopTo = SpecialFonts.Families.Length - 1; i <= loopTo; i += 1)
        {
            SpecialFontsNameList.Add(SpecialFonts.Families[i].Name, "SpecialFont");
            SpecialFontsToIndex.Add(SpecialFonts.Families[i].Name, i);
        }
    }

    private void ManageInstalledFonts()
    {

        // The system's installed fonts are enumerated once here; the lookups only see fonts
        // present when the factory was constructed.
        InstalledFonts = new System.Drawing.Text.InstalledFontCollection();
        InstalledFontsNameList = new Dictionary<string, string>();
        InstalledFontsToIndex = new Dictionary<string, int>();

        // Family names act as dictionary keys; a name the installed collection reports twice
        // keeps its first index.
        for (int i = 0, loopTo = InstalledFonts.Families.Length - 1; i <= loopTo; i += 1)
        {
            if (InstalledFontsNameList.ContainsKey(InstalledFonts.Families[i].Name)) continue;
            InstalledFontsNameList.Add(InstalledFonts.Families[i].Name, "InstalledFont");
            InstalledFontsToIndex.Add(InstalledFonts.Families[i].Name, i);
        }
    }
}
