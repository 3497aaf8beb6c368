namespace SolidEdgeFramework {

    /// <summary>
    /// Zero is DoNotCheckInOption, so an unset CheckInOptions value means no check-in.
    /// </summary>
    public enum CheckInOptions {
        DoNotCheckInOption = 0,
        UploadAndCheckInOption = 1,
    }
}
