namespace WMI.Win32
{
    /// <summary>
    /// One process as WMI's Win32_Process class reports it; the ProcessEventHandler delegate carries it.
    /// </summary>
    public class Win32_Process
    {
        public string Name { get; set; }
        public uint ProcessId { get; set; }
        public string ExecutablePath { get; set; }
    }
}
