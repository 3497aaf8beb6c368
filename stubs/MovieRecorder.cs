// Stand-in for a view's movie recorder (the CAD renders and encodes; here nothing is encoded). The movie file is the
// line "#!/usr/bin/env xdg-open" and then XML: <movie format codec width height framerate quality ...> with the
// settings (bit rate and summary strings for WMV only) and one <frame number=".." timeline=".."/> or
// <frame number=".." drag=".."/> per added frame, telling what the view showed. The file is marked executable: Mono's
// shell open executes a file (it never reaches xdg-open for a file that is not a program), and the first line then
// hands the movie to the shell-open stand-in stubs/tools/xdg-open found on PATH, which shows it.
// Once recording has begun the view plays the assembly's animation as a user would, raising ISEAnimationEvents in
// document order for these elements of the document:
//   <timeline frame="1" />                 a frame of the animation timeline: AfterTimelineFrameUpdate(frame)
//   <drag occurrence="Shaft.par:1" />      one step of dragging a component: Before/AfterDragComponentFrameUpdate(step)
using System;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Threading;
using System.Xml.Linq;
using SolidEdgeFramework;

namespace StandIn
{
    public partial class View
    {
        private readonly ConnectionPoints m_AnimationEvents = new ConnectionPoints().Add<ISEAnimationEvents>();
        private seMovieFormatConstants? m_Format;
        private string m_Codec;
        private int m_Width = 640, m_Height = 480;
        private uint m_BitRate, m_FrameRate = 30, m_Quality = 100;
        private XElement m_Movie;
        private string m_MovieFile;
        private XAttribute m_Shown = new XAttribute("timeline", 0);

        public object AnimationEvents => m_AnimationEvents;

        private seMovieFormatConstants Format => m_Format ?? throw new InvalidOperationException("The view has no movie recorder.");

        private string[] Codecs => Format == seMovieFormatConstants.seMovieFormatAVI
            ? new[] { "Full Frames (Uncompressed)", "Motion JPEG" }
            : new[] { "Windows Media Video 9" };

        public void CreateMovieRecorder(seMovieFormatConstants MovieFormat)
        {
            m_Format = MovieFormat;
            m_Codec = Codecs[0];
        }

        public void DestroyMovieRecorder()
        {
            if (m_Format == null) throw new InvalidOperationException("The view has no movie recorder.");
            if (m_Movie != null) EndMovieRecording();
            m_Format = null;
        }

        public void GetAvailableMovieCodecs(out Array AvailableCodecs) => AvailableCodecs = Codecs;

        public string MovieCodec
        {
            get => m_Codec;
            set => m_Codec = Codecs.Contains(value) ? value : throw new ArgumentException("The recorder has no codec " + value);
        }

        /// <summary>At most 10 bits per second per pixel; 0 sets the default, 2 per pixel.</summary>
        public uint MovieBitRate
        {
            get => m_BitRate == 0 ? (uint)(2 * m_Width * m_Height) : m_BitRate;
            set => m_BitRate = value <= 10L * m_Width * m_Height ? value : throw new ArgumentOutOfRangeException(nameof(MovieBitRate), "At most 10 bits per second per pixel.");
        }

        public uint MovieFrameRate
        {
            get => m_FrameRate;
            set => m_FrameRate = value > 0 ? value : throw new ArgumentOutOfRangeException(nameof(MovieFrameRate));
        }

        public uint MovieQuality
        {
            get => m_Quality;
            set => m_Quality = value > 0 && value <= 100 ? value : throw new ArgumentOutOfRangeException(nameof(MovieQuality));
        }

        public string MovieTitle { get; set; }
        public string MovieSubTitle { get; set; }
        public string MovieDescription { get; set; }
        public string MovieCopyright { get; set; }
        public string MovieAuthor { get; set; }
        public string MovieAuthorURL { get; set; }

        public void SetMovieResolution(seMovieStandardResolutionConstants Resolution)
        {
            switch (Resolution)
            {
                case seMovieStandardResolutionConstants.seMovieStandardResolutionNTSC: SetCustomMovieResolution(640, 480); break;
                case seMovieStandardResolutionConstants.seMovieStandardResolutionPAL: SetCustomMovieResolution(768, 576); break;
                case seMovieStandardResolutionConstants.seMovieStandardResolutionHD: SetCustomMovieResolution(1280, 720); break;
                case seMovieStandardResolutionConstants.seMovieStandardResolutionFullHD: SetCustomMovieResolution(1920, 1080); break;
                default: SetCustomMovieResolution(m_Window.Width, m_Window.Height); break;
            }
        }

        public void SetCustomMovieResolution(int Width, int Height)
        {
            if (Width <= 0 || Height <= 0) throw new ArgumentOutOfRangeException(nameof(Width), "The movie needs a positive size.");
            m_Width = Width;
            m_Height = Height;
        }

        public void BeginMovieRecording(string FileName)
        {
            if (m_Movie != null) throw new InvalidOperationException("A movie is being recorded.");
            bool wmv = Format == seMovieFormatConstants.seMovieFormatWMV;
            m_Movie = new XElement("movie",
                new XAttribute("document", m_Window.Document.Name), new XAttribute("format", wmv ? "WMV" : "AVI"),
                new XAttribute("codec", MovieCodec), new XAttribute("width", m_Width), new XAttribute("height", m_Height),
                new XAttribute("framerate", m_FrameRate), new XAttribute("quality", m_Quality));
            if (wmv)
            {
                m_Movie.SetAttributeValue("bitrate", MovieBitRate);
                m_Movie.SetAttributeValue("title", MovieTitle);
                m_Movie.SetAttributeValue("subtitle", MovieSubTitle);
                m_Movie.SetAttributeValue("description", MovieDescription);
                m_Movie.SetAttributeValue("copyright", MovieCopyright);
                m_Movie.SetAttributeValue("author", MovieAuthor);
                m_Movie.SetAttributeValue("authorurl", MovieAuthorURL);
            }
            m_MovieFile = Path.GetFullPath(FileName);
            try { WriteMovie(); } catch { m_Movie = null; throw; }

            // The user plays the animation once the call has returned.
            XElement movie = m_Movie;
            (SynchronizationContext.Current ?? new SynchronizationContext()).Post(_ => Play(movie), null);
        }

        private void Play(XElement movie)
        {
            int step = 0;
            foreach (XElement e in m_Window.Document.Root.Elements().Where(x => x.Name == "timeline" || x.Name == "drag").ToArray())
            {
                if (m_Movie != movie) return;
                if (e.Name == "timeline")
                {
                    m_Shown = new XAttribute("timeline", (int)e.Attribute("frame"));
                    m_AnimationEvents.Raise<ISEAnimationEvents>(s => s.AnimationEvent(AnimationEventConstants.AfterTimelineFrameUpdate, (int)e.Attribute("frame")));
                }
                else
                {
                    step++;
                    m_AnimationEvents.Raise<ISEAnimationEvents>(s => s.AnimationEvent(AnimationEventConstants.BeforeDragComponentFrameUpdate, step));
                    m_Shown = new XAttribute("drag", (string)e.Attribute("occurrence"));
                    m_AnimationEvents.Raise<ISEAnimationEvents>(s => s.AnimationEvent(AnimationEventConstants.AfterDragComponentFrameUpdate, step));
                }
            }
        }

        public void AddFrameToMovie(bool UpdateView, out int CurrentFrame)
        {
            if (m_Movie == null) throw new InvalidOperationException("No movie is being recorded.");
            CurrentFrame = m_Movie.Elements("frame").Count() + 1;
            m_Movie.Add(new XElement("frame", new XAttribute("number", CurrentFrame), new XAttribute(m_Shown)));
        }

        public void EndMovieRecording()
        {
            if (m_Movie == null) throw new InvalidOperationException("No movie is being recorded.");
            WriteMovie();
            m_Movie = null;
        }

        private void WriteMovie()
        {
            File.WriteAllText(m_MovieFile, "#!/usr/bin/env xdg-open\n" + m_Movie + "\n");
            try { chmod(m_MovieFile, 0x1ED); } catch (DllNotFoundException) { } catch (EntryPointNotFoundException) { }
        }

        [DllImport("libc")]
        private static extern int chmod(string path, int mode);
    }
}
