namespace Genesis.Common.Interfaces
{
    /// <summary>
    /// Marks a client provider that forwards its calls to one of the server's web services.
    /// </summary>
    public interface IServiceProvider
    {
    }
}
