/*
 * Sets up a Visual Basic application framework host for the program. MyProject keeps one shared
 * MyApplication, whose constructor sets the startup options and whose OnCreateMainForm supplies
 * frmWait as the main form when Run is called. MySettingsProperty simply forwards to
 * MySettings.Default.
 */
using Microsoft.VisualBasic.ApplicationServices;

namespace sollaDor.My
{
    // The converter's My classes that frmWait and MySettings call.
    internal static class MyProject
    {
        private static readonly MyApplication m_Application = new MyApplication();

        internal static MyApplication Application
        {
            get { return m_Application; }
        }
    }

    internal class MyApplication : WindowsFormsApplicationBase
    {
        public MyApplication() : base(AuthenticationMode.Windows)
        {
            IsSingleInstance = false;
            EnableVisualStyles = true;
            SaveMySettingsOnExit = true;
            // Closing frmWait ends the application even if other forms are still open.
            ShutdownStyle = ShutdownMode.AfterMainFormCloses;
        }

        protected override void OnCreateMainForm()
        {
            MainForm = new frmWait();
        }
    }

    internal static class MySettingsProperty
    {
        internal static MySettings Settings
        {
            get { return MySettings.Default; }
        }
    }
}
