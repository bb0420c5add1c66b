/*
 * Builds a fixed-size, centered splash window without a control box, whose stretched background
 * image carries a bottom row of logo, company label and version label in three fixed-width
 * columns; on Load it recolors both labels and fills in the version.
 */
using System;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

[DesignerGenerated()]
public sealed class SplashScreen : System.Windows.Forms.Form
{

    // Das Formular überschreibt den Befehl "Dispose", um die Komponentenliste zu bereinigen.
    [System.Diagnostics.DebuggerNonUserCode()]
    protected override void Dispose(bool disposing)
    {
        // The finally block still disposes the base form if disposing the component container
        // throws.
        try {
            if (disposing && components != null)
                components.Dispose();
        }
        finally {
            base.Dispose(disposing);
        }
    }

    internal System.Windows.Forms.TableLayoutPanel MainLayoutPanel { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

    private System.ComponentModel.IContainer components;

    // Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    // Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    // Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    [System.Diagnostics.DebuggerStepThrough()]
    private void InitializeComponent()
    {
        components = new System.ComponentModel.Container();
        var resources = new System.ComponentModel.ComponentResourceManager(typeof(SplashScreen));
        MainLayoutPanel = new System.Windows.Forms.TableLayoutPanel();
        picCC = new System.Windows.Forms.PictureBox();
        lblCC = new System.Windows.Forms.Label();
        lblVersion = new System.Windows.Forms.Label();
        Timer1 = new System.Windows.Forms.Timer(components);
        MainLayoutPanel.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)picCC).BeginInit();
        SuspendLayout();
        // 
        // MainLayoutPanel
        // 
        MainLayoutPanel.BackgroundImage = (System.Drawing.Image)resources.GetObject("MainLayoutPanel.BackgroundImage");
        MainLayoutPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
        MainLayoutPanel.ColumnCount = 3;
        MainLayoutPanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 168f));
        MainLayoutPanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 172f));
        MainLayoutPanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 488f));
        MainLayoutPanel.Controls.Add(picCC, 0, 0);
        MainLayoutPanel.Controls.Add(lblCC, 1, 0);
        MainLayoutPanel.Controls.Add(lblVersion, 2, 0);
        MainLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill;
        MainLayoutPanel.Location = new System.Drawing.Point(0, 0);
        MainLayoutPanel.Name = "MainLayoutPanel";
        MainLayoutPanel.RowCount = 1;
        MainLayoutPanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
        MainLayoutPanel.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 552f));
        MainLayoutPanel.Size = new System.Drawing.Size(828, 552);
        MainLayoutPanel.TabIndex = 0;
        // 
        // picCC
        // 
        picCC.BackColor = System.Drawing.Color.Transparent;
        picCC.BackgroundImage = (System.Drawing.Image)resources.GetObject("picCC.BackgroundImage");
        picCC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
        picCC.Dock = System.Windows.Forms.DockStyle.Bottom;
        picCC.Location = new System.Drawing.Point(3, 517);
        picCC.Name = "picCC";
        picCC.Size = new System.Drawing.Size(162, 32);
        picCC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
        picCC.TabIndex = 0;
        picCC.TabStop = false;
        // 
        // lblCC
        // 
        lblCC.AutoSize = true;
        lblCC.BackColor = System.Drawing.Color.Transparent;
        lblCC.Dock = System.Windows.Forms.DockStyle.Bottom;
        lblCC.Font = new System.Drawing.Font("Microsoft Sans Serif", 12f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(0));
        lblCC.ForeColor = System.Drawing.Color.White;
        lblCC.Location = new System.Drawing.Point(171, 519);
        lblCC.Margin = new System.Windows.Forms.Padding(3, 0, 3, 4);
        lblCC.Name = "lblCC";
        lblCC.Size = new System.Drawing.Size(166, 29);
        lblCC.TabIndex = 1;
        lblCC.Text = "Beispielfirma";
        lblCC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        // 
        // lblVersion
        // 
        lblVersion.AutoSize = true;
        lblVersion.BackColor = System.Drawing.Color.Transparent;
        lblVersion.Dock = System.Windows.Forms.DockStyle.Bottom;
        lblVersion.Location = new System.Drawing.Point(343, 528);
        lblVersion.Margin = new System.Windows.Forms.Padding(3, 0, 3, 4);
        lblVersion.Name = "lblVersion";
        lblVersion.Size = new System.Drawing.Size(482, 20);
        lblVersion.TabIndex = 2;
        lblVersion.Text = "Version";
        lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        // 
        // SplashScreen
        // 
        AutoScaleDimensions = new System.Drawing.SizeF(9f, 20f);
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        ClientSize = new System.Drawing.Size(828, 552);
        ControlBox = false;
        Controls.Add(MainLayoutPanel);
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
        MaximizeBox = false;
        MinimizeBox = false;
        Name = "SplashScreen";
        ShowInTaskbar = false;
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
        MainLayoutPanel.ResumeLayout(false);
        MainLayoutPanel.PerformLayout();
        ((System.ComponentModel.ISupportInitialize)picCC).EndInit();
        ResumeLayout(false);

    }

    internal System.Windows.Forms.PictureBox picCC { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

    internal System.Windows.Forms.Label lblCC { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

    internal System.Windows.Forms.Label lblVersion { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

    internal System.Windows.Forms.Timer Timer1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

    public SplashScreen()
    {
        // Load is raised only when the form is first shown, so subscribing before
        // InitializeComponent is harmless.
        Load += SplashScreen_Load;
        InitializeComponent();
    }

    private void SplashScreen_Load(object sender, EventArgs e)
    {
        // Overrides the white set in InitializeComponent.
        lblCC.ForeColor = Color.FromArgb(46, 64, 107);
        lblVersion.ForeColor = Color.FromArgb(46, 64, 107);
        lblVersion.Text = "Version " + Application.ProductVersion;
    }
}
