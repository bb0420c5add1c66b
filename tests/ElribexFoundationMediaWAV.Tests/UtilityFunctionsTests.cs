/*
 * Checks that DeleteDir returns an empty string both after removing a temporary folder holding a
 * file and a subfolder with its own file, and when the named folder does not exist.
 */
using System.IO;
using Elribex.Foundation.Media.WAV;
using Xunit;

public class UtilityFunctionsTests
{
    [Fact]
    public void DeleteDirRemovesTheFolderWithItsFilesAndSubfolders()
    {
        string dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        Directory.CreateDirectory(Path.Combine(dir, "sub"));
        File.WriteAllText(Path.Combine(dir, "a.wav"), "x");
        File.WriteAllText(Path.Combine(dir, "sub", "b.wav"), "y");

        Assert.Equal("", UtilityFunctions.DeleteDir(dir));
        Assert.False(Directory.Exists(dir));
    }

    [Fact]
    public void DeleteDirOfAMissingFolderReportsNothing()
    {
        Assert.Equal("", UtilityFunctions.DeleteDir(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())));
    }
}
