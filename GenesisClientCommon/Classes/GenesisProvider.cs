/*
 * Runs a statement remotely through the Genesis.ASMX proxy and returns either a DataTable or one
 * value. The constructor builds the proxy, sets its URL and calls setWebServiceProxy. Both Execute
 * methods then pass every argument unchanged to that proxy.
 */
using System.Data;
using Genesis.Common.Classes;
using GenesisWebService = Genesis.Client.Common.WebService.Genesis;

namespace Genesis.Client.Common.Classes
{
    /// <summary>
    /// Runs a statement on the server through Genesis.ASMX, against the connection string the
    /// server holds under ConnectionStringName.
    /// </summary>
    public class GenesisProvider : ServiceProviderBase, Genesis.Common.Interfaces.IServiceProvider
    {
        public GenesisProvider()
        {
            WebService = new GenesisWebService.Genesis();
            // The concatenation adds no separator, so ServerAddress must already end in one for
            // the URL to be valid.
            WebService.Url = ServerAddress + "Genesis.ASMX";
            setWebServiceProxy();
        }

        /// <summary>
        /// The cast holds only because the constructor stores a Genesis proxy in WebService.
        /// </summary>
        private GenesisWebService.Genesis genesisWebService
        {
            get { return (GenesisWebService.Genesis)WebService; }
        }

        public DataTable ExecuteTable(string CommandText, string ConnectionStringName, GenesisWebService.CommandType CommandType, string TableName, params GenesisWebService.DataParameter[] Parameters)
        {
            return genesisWebService.ExecuteTable(CommandText, ConnectionStringName, CommandType, TableName, Parameters);
        }

        public object ExecuteScalar(string CommandText, string ConnectionStringName, GenesisWebService.CommandType CommandType, string TableName, params GenesisWebService.DataParameter[] Parameters)
        {
            return genesisWebService.ExecuteScalar(CommandText, ConnectionStringName, CommandType, TableName, Parameters);
        }
    }
}
