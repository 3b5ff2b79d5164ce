// Stand-in for Windows Media Player's ActiveX control (AxWMPLib.AxWindowsMediaPlayer) and its WMPLib controls
// interface: there is no COM player here. A plain control that keeps the media URL it is given and shows it, with
// close and Ctlcontrols.play/next as the programs call them.
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace WMPLib
{
    public interface IWMPControls
    {
        void play();
        void next();
    }
}

namespace AxWMPLib
{
    public class AxWindowsMediaPlayer : Control, ISupportInitialize
    {
        private readonly Label screen = new Label { Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleCenter, BackColor = Color.Black, ForeColor = Color.White };
        private string url = "";
        private bool playing;

        public AxWindowsMediaPlayer()
        {
            Controls.Add(screen);
            Ctlcontrols = new PlayerControls(this);
        }

        /// <summary>The designer's saved state of the ActiveX control; there is none to restore, Nothing is fine.</summary>
        [Browsable(false)]
        public AxHost.State OcxState { get; set; }

        public WMPLib.IWMPControls Ctlcontrols { get; }

        /// <summary>The media file or address; setting it opens the media, ready to play.</summary>
        public string URL
        {
            get { return url; }
            set
            {
                url = value ?? "";
                playing = false;
                ShowMedia();
            }
        }

        /// <summary>Closes the media.</summary>
        public void close()
        {
            url = "";
            playing = false;
            ShowMedia();
        }

        public void BeginInit() { }
        public void EndInit() { }

        private void ShowMedia()
        {
            screen.Text = url.Length == 0 ? "" : (playing ? "Playing: " : "") + Path.GetFileName(url.Replace('\\', '/'));
        }

        private class PlayerControls : WMPLib.IWMPControls
        {
            private readonly AxWindowsMediaPlayer player;
            public PlayerControls(AxWindowsMediaPlayer player) { this.player = player; }

            public void play()
            {
                if (player.url.Length == 0) return;
                player.playing = true;
                player.ShowMedia();
            }

            /// <summary>Goes to the next item of the playlist; a single file is its own playlist.</summary>
            public void next() { }
        }
    }
}
