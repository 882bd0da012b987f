/*
 * Contract for a splash form that can be shown, hidden and repainted, and updated with status
 * text, application name and title.
 */
namespace Genesis.Client.Host.Interfaces
{
    public interface ISplashForm
    {
        void RefreshWindow();
        void ShowSplashForm();
        void HideSplashForm();
        void UpdateSplashStatus(string SplashStatus);
        void UpdateApplicationName(string ApplicationName);
        void UpdateTitle(string Title);
    }
}
