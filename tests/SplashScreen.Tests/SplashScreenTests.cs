/*
 * Shows the splash form and pumps pending messages so it lays out, then checks the background
 * image, the product-version label text and a fixed label colour.
 */
using System.Windows.Forms;
using Xunit;

public class SplashScreenTests
{
    [Fact]
    public void OpensWithItsPicturesAndShowsTheVersion()
    {
        using (var splash = new SplashScreen())
        {
            splash.Show();
            Application.DoEvents();
            var layout = (TableLayoutPanel)splash.Controls["MainLayoutPanel"];
            Assert.NotNull(layout.BackgroundImage);
            Assert.Equal("Version " + Application.ProductVersion, layout.Controls["lblVersion"].Text);
            Assert.Equal(System.Drawing.Color.FromArgb(46, 64, 107), layout.Controls["lblCC"].ForeColor);
            splash.Close();
        }
    }
}
