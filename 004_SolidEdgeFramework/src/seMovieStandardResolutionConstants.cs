namespace SolidEdgeFramework
{
    /// <summary>
    /// NTSC 640 x 480, PAL 768 x 576, HD 1280 x 720, Full HD 1920 x 1080; CurrentView takes the window's size.
    /// </summary>
    public enum seMovieStandardResolutionConstants
    {
        seMovieStandardResolutionNTSC = 0,
        seMovieStandardResolutionPAL = 1,
        seMovieStandardResolutionHD = 2,
        seMovieStandardResolutionFullHD = 3,
        seMovieStandardResolutionCurrentView = 4,
    }
}
