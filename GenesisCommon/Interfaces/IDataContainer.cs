namespace Genesis.Common.Interfaces
{
    /// <summary>
    /// Holds the global data set and keeps it on disk between runs.
    /// </summary>
    public interface IDataContainer
    {
        System.Data.DataSet GlobalDataSet { get; set; }

        void SaveGlobalDataSet();

        void LoadGlobalDataSet();
    }
}
