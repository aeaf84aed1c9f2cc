namespace SoWavFilter
{
    /// <summary>
    /// The stethoscope sound filter settings that frmTweakFilters edits live: a low-pass and a
    /// high-pass filter with their cut-off frequencies and bandwidths, their order, and the gain
    /// applied after them.
    /// </summary>
    public class SoWavFilter
    {
        public bool OrderHPFFirst { get; set; }
        public bool EnableLPF { get; set; }
        public bool EnableHPF { get; set; }
        public float LPFBandWidth { get; set; }
        public float HPFBandWidth { get; set; }
        public int FinalGain { get; set; }
        /// <summary>Low-pass cut-off in Hz (the range bar's upper mark).</summary>
        public int CutOffFreqAbove { get; set; }
        /// <summary>High-pass cut-off in Hz (the range bar's lower mark).</summary>
        public int CutOffFreqBelow { get; set; }
    }
}
