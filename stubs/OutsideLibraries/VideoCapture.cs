// Stand-in for the webcam and video libraries AForge.Video, AForge.Video.DirectShow, Accord.Video,
// Accord.Video.DirectShow and Accord.Video.FFMPEG (DirectShow and FFmpeg devices are Windows-side). There is no
// capture device here: the device list is empty, so the programs find no camera, and a device never sends a frame.
using System;
using System.Collections;
using System.Drawing;

namespace AForge.Video
{
    public class NewFrameEventArgs : EventArgs
    {
        public NewFrameEventArgs(Bitmap frame) { Frame = frame; }
        public Bitmap Frame { get; }
    }

    public delegate void NewFrameEventHandler(object sender, NewFrameEventArgs eventArgs);
}

namespace AForge.Video.DirectShow
{
    public static class FilterCategory
    {
        public static readonly Guid VideoInputDevice = new Guid("860BB310-5D01-11D0-BD3B-00A0C911CE86");
    }

    public class FilterInfo
    {
        public FilterInfo(string monikerString) { MonikerString = monikerString; Name = monikerString; }
        public string Name { get; }
        public string MonikerString { get; }
    }

    /// <summary>The devices of a category; none are present here.</summary>
    public class FilterInfoCollection : ReadOnlyCollectionBase
    {
        public FilterInfoCollection(Guid category) { }
        public FilterInfo this[int index] => (FilterInfo)InnerList[index];
    }

    public class VideoCaptureDevice
    {
        public VideoCaptureDevice(string deviceMoniker) { Source = deviceMoniker; }
        public string Source { get; }
        public event AForge.Video.NewFrameEventHandler NewFrame;
        public bool IsRunning { get; private set; }
        /// <summary>No device answers, so no frame comes and the device does not run.</summary>
        public void Start() { }
        public void Stop() { IsRunning = false; }
        public void SignalToStop() { IsRunning = false; }
    }

    public class VideoCaptureDeviceForm : System.Windows.Forms.Form
    {
    }
}

namespace Accord.Video
{
    public class NewFrameEventArgs : EventArgs
    {
        public NewFrameEventArgs(Bitmap frame) { Frame = frame; }
        public Bitmap Frame { get; }
    }

    public delegate void NewFrameEventHandler(object sender, NewFrameEventArgs eventArgs);
}

namespace Accord.Video.DirectShow
{
    public static class FilterCategory
    {
        public static readonly Guid VideoInputDevice = new Guid("860BB310-5D01-11D0-BD3B-00A0C911CE86");
    }

    public class FilterInfo
    {
        public FilterInfo(string monikerString) { MonikerString = monikerString; Name = monikerString; }
        public string Name { get; }
        public string MonikerString { get; }
    }

    /// <summary>The devices of a category; none are present here.</summary>
    public class FilterInfoCollection : ReadOnlyCollectionBase
    {
        public FilterInfoCollection(Guid category) { }
        public FilterInfo this[int index] => (FilterInfo)InnerList[index];
    }

    public class VideoCaptureDevice
    {
        public VideoCaptureDevice(string deviceMoniker) { Source = deviceMoniker; }
        public string Source { get; }
        public event Accord.Video.NewFrameEventHandler NewFrame;
        public bool IsRunning { get; private set; }
        /// <summary>No device answers, so no frame comes and the device does not run.</summary>
        public void Start() { }
        public void Stop() { IsRunning = false; }
        public void SignalToStop() { IsRunning = false; }
    }
}

namespace Accord.Video.FFMPEG
{
    /// <summary>The video file writer; the programs only make one.</summary>
    public class VideoFileWriter : IDisposable
    {
        public void Dispose() { }
    }
}
