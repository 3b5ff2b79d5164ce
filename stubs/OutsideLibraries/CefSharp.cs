// Stand-in for CefSharp (CefSharp.Cef, CefSharp.WinForms.CefSettings and ChromiumWebBrowser), an embedded Chromium
// engine that does not run here. The browser is a plain control that keeps the address it is given and shows it.
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace CefSharp
{
    public interface IRequestContext
    {
    }

    public abstract class CefSettingsBase
    {
        public IDictionary<string, string> CefCommandLineArgs { get; } = new Dictionary<string, string>();
    }

    public static class Cef
    {
        public static bool IsInitialized { get; private set; }

        /// <summary>Starts the engine once per process with the settings given.</summary>
        public static bool Initialize(CefSettingsBase settings)
        {
            if (IsInitialized) return false;
            IsInitialized = true;
            return true;
        }
    }
}

namespace CefSharp.WinForms
{
    public class CefSettings : CefSharp.CefSettingsBase
    {
    }

    public class ChromiumWebBrowser : Control
    {
        private readonly Label page = new Label { Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleCenter, BackColor = Color.White };

        public ChromiumWebBrowser(string address, CefSharp.IRequestContext requestContext = null)
        {
            Controls.Add(page);
            Address = address;
        }

        /// <summary>The address the browser shows.</summary>
        public string Address
        {
            get { return page.Text; }
            set { page.Text = value; }
        }
    }
}
