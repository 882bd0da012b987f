namespace Genesis.Installer.Extensions
{
partial class GenesisInstaller
{
    #region Component Designer generated code
    #region Container
    /// <summary>
    /// Container
    /// </summary>
    private System.ComponentModel.IContainer components = null;
    #endregion

    #region Dispose method
    /// <summary>
    /// Clean up any resources being used.
    /// </summary>
    /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    protected override void Dispose(bool disposing)
    {
        // Only an explicit Dispose releases the container; from a finalizer, disposing is false
        // and managed objects must be left alone.
        if (disposing && (components != null))
        {
            components.Dispose();
        }

        // Runs on both paths so the base installer frees its own resources.
        base.Dispose(disposing);
    }
    #endregion


    #region InitializeComponent method
    /// <summary>
    /// Required method for Designer support - do not modify
    /// the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent()
    {
        this.components = new System.ComponentModel.Container();
    }
    #endregion
    #endregion
}
}
