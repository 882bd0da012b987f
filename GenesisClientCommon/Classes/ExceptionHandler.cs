using System;
using Genesis.Client.Common.Forms;

namespace Genesis.Client.Common.Classes
{
    public static class ExceptionHandler
    {
        /// <summary>
        /// Logs the exception on the exception server and shows it. When logging fails, the
        /// provider's "Unable to connect" exception is shown instead; it holds the original one.
        /// </summary>
        public static void HandleException(Exception Exception)
        {
            try
            {
                new ExceptionProvider().LogException(Exception);
            }
            catch (Exception providerException)
            {
                Exception = providerException;
            }
            ExceptionForm.Show(Exception);
        }
    }
}
