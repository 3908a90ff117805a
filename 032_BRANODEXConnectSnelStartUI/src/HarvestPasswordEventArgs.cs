using System;

namespace BRANODEX.Connect.SnelStart.UI
{
    /// <summary>
    /// Carries the password out of the window's password box, which cannot be bound.
    /// </summary>
    public class HarvestPasswordEventArgs : EventArgs
    {
        public string Password { get; set; }
    }
}
