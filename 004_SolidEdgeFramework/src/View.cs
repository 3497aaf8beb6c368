namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The view a window shows, with its movie recorder. Declared partial so that each program's members
    /// can be added in a file of their own.
    /// </summary>
    [Guid("44D7187E-C587-4CAB-9EC8-2FC0EE86E5C4")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public partial interface View
    {
        bool DisplayEnabled { get; }

        Window Window { get; }

        /// <summary>The source of the view's animation events; callers reach it through IConnectionPointContainer.</summary>
        object AnimationEvents { get; }

        /// <summary>The format is fixed for the recorder's life; a new format needs a new recorder.</summary>
        void CreateMovieRecorder(seMovieFormatConstants MovieFormat);

        void DestroyMovieRecorder();

        void GetAvailableMovieCodecs(out Array AvailableCodecs);

        string MovieCodec { get; set; }

        /// <summary>Setting 0 restores the default for the resolution.</summary>
        uint MovieBitRate { get; set; }

        uint MovieFrameRate { get; set; }

        uint MovieQuality { get; set; }

        string MovieTitle { get; set; }

        string MovieSubTitle { get; set; }

        string MovieDescription { get; set; }

        string MovieCopyright { get; set; }

        string MovieAuthor { get; set; }

        string MovieAuthorURL { get; set; }

        void SetMovieResolution(seMovieStandardResolutionConstants Resolution);

        void SetCustomMovieResolution(int Width, int Height);

        void BeginMovieRecording(string FileName);

        /// <summary>CurrentFrame returns the number of frames the movie holds after the addition.</summary>
        void AddFrameToMovie(bool UpdateView, out int CurrentFrame);

        void EndMovieRecording();
    }
}
