namespace Genesis.Common.Interfaces
{
    /// <summary>
    /// The shell that runs commands: it opens their windows and serves the global data set.
    /// </summary>
    public interface IHost
    {
        void CreateWindow(System.Windows.Forms.Form Window);

        Genesis.Common.Tools.GlobalDataSetFunctions GlobalDataSetFunctions { get; }
    }
}
