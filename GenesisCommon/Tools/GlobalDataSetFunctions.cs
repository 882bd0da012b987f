using System;
using System.Data;

namespace Genesis.Common.Tools
{
    /// <summary>
    /// Reads the values that sign-in leaves in the global data set.
    /// </summary>
    public class GlobalDataSetFunctions
    {
        protected DataSet globalDataSet;

        public GlobalDataSetFunctions(DataSet GlobalDataSet)
        {
            globalDataSet = GlobalDataSet;
        }

        /// <summary>
        /// The SessionGuid of the Active_Application row that LoginForm adds on sign-in.
        /// </summary>
        public Guid GetActiveSessionGuid()
        {
            return (Guid)globalDataSet.Tables["Active_Application"].Rows[0]["SessionGuid"];
        }
    }
}
