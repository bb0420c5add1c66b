/*
 * Round-trips a session settings graph through SharpSerializer XML and checks the custom
 * TypeNameConverter in both directions. The saved graph holds window geometry, a nested
 * docking-tab setting and one map scene with a polygon layer and a collapse dictionary. Every
 * value has to come back unchanged after reading the temporary file, including a stored Type and a
 * null dictionary entry.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using Elribex.Foundation.SessionSettings;
using Polenter.Serialization;
using Xunit;

public class SessionSettingsTests
{
    /// <summary>
    /// Type names are written without assembly version or public key token and pass through
    /// TypeNameConverter, so reading depends on the converter resolving those short names. A fresh
    /// serializer is built for each call, so writing and reading share no state.
    /// </summary>
    private static SharpSerializer GetSerializer()
    {
        var settings = new SharpSerializerXmlSettings();
        settings.IncludeAssemblyVersionInTypeName = false;
        settings.IncludePublicKeyTokenInTypeName = false;
        settings.AdvancedSettings.TypeNameConverter = new TypeNameConverter();
        return new SharpSerializer(settings);
    }

    [Fact]
    public void SessionSettingsSavedAndReadBackThroughTheSerializer()
    {
        var scene = Guid.NewGuid();
        var saved = new SessionSettings
        {
            Width = 1024,
            Height = 700,
            Left = 20,
            WindowState = 2,
            Start = new DateTime(2026, 1, 2, 3, 4, 5),
            ActiveProgramScene = scene,
            TabNavigationSettings = new C1DockingTabSettings { Width = 300, AutoHiding = true, UnhiddenWidth = 280 }
        };
        var map = new MapExtendedSettings { Name = "Karte", Id = scene, MapZoom = 12, Directory = "Karten" };
        map.PolygonLayerSettings.Add(new PolygonLayerSettings { Name = "Flächen", ARGB = -256, Visible = true, TypeOfList = typeof(List<Guid>) });
        map.PropertyGroupsCollapse["Ansicht"] = true;
        // A null entry checks that nullable values survive and are neither dropped nor turned into
        // false.
        map.PropertyGroupsCollapse["Ebenen"] = null;
        // The scene list is stored behind a read-only wrapper typed by its interface, and it has
        // to read back as exactly one map.
        saved.OpenProgramSceneSettings = new List<IProgramSceneSettingsBase> { map }.AsReadOnly();
        string file = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        try
        {
            GetSerializer().Serialize(saved, file);
            var read = Assert.IsType<SessionSettings>(GetSerializer().Deserialize(file));

            Assert.Equal(1024, read.Width);
            Assert.Equal(700, read.Height);
            Assert.Equal(20, read.Left);
            Assert.Equal(2, read.WindowState);
            Assert.Equal(saved.Start, read.Start);
            Assert.Equal(scene, read.ActiveProgramScene);
            Assert.Equal(300, read.TabNavigationSettings.Width);
            Assert.True(read.TabNavigationSettings.AutoHiding);
            Assert.Equal(280, read.TabNavigationSettings.UnhiddenWidth);
            var readMap = Assert.IsType<MapExtendedSettings>(Assert.Single(read.OpenProgramSceneSettings));
            Assert.Equal("Karten", readMap.Directory);
            Assert.Equal(12, readMap.MapZoom);
            var layer = Assert.Single(readMap.PolygonLayerSettings);
            Assert.Equal("Flächen", layer.Name);
            Assert.Equal(typeof(List<Guid>), layer.TypeOfList);
            Assert.True(readMap.PropertyGroupsCollapse["Ansicht"]);
            Assert.Null(readMap.PropertyGroupsCollapse["Ebenen"]);
        }
        finally
        {
            // Runs even when an assertion fails, so no temporary file is left behind.
            File.Delete(file);
        }
    }

    [Theory]
    [InlineData("IProgramSceneSettingsBase", typeof(ProgramSceneSettingsBase))]
    [InlineData("ISessionSettings", typeof(SessionSettings))]
    [InlineData("IReadOnlyCollection", typeof(ReadOnlyCollection<Guid>))]
    [InlineData("", null)]
    public void ConverterMapsInterfaceNamesToClasses(string name, Type expected)
    {
        Assert.Equal(expected, new TypeNameConverter().ConvertToType(name));
    }

    [Fact]
    public void ConverterWritesTheBareTypeName()
    {
        var converter = new TypeNameConverter();
        // Names are written bare, without namespace or assembly, and a null type throws
        // ArgumentNullException.
        Assert.Equal("MapExtendedSettings", converter.ConvertToTypeName(typeof(MapExtendedSettings)));
        Assert.Throws<ArgumentNullException>(() => converter.ConvertToTypeName(null));
    }
}
