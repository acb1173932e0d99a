/*
 * Defines a callback type for code that handles a Win32_Process.
 */
namespace WMI.Win32
{
    #region DELEGATES

    /// <summary>
    /// Handlers receive one process object and return nothing.
    /// </summary>
    public delegate void ProcessEventHandler(Win32_Process proc);

    #endregion
}
