/*
 * Single-method contract that authenticates a user against a supplied global DataSet.
 */
namespace Genesis.Client.Host.Interfaces
{
    public interface ILogin
    {
        bool AuthenticateUser(System.Data.DataSet GlobalDataSet);
    }
}
