// Stands in for the product's web services: serves Module, Security, Genesis and Exception.ASMX
// on the address of its config until it is stopped.
using System;
using System.Threading;

namespace Genesis.Stubs.WebServices
{
    static class Program
    {
        static void Main()
        {
            Server server = new Server();
            server.Start();
            Console.WriteLine("Genesis web services on {0}", server.Address);
            Thread.Sleep(Timeout.Infinite);
        }
    }
}
