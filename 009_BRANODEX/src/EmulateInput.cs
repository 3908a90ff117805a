using System;
using System.Runtime.InteropServices;

namespace BRANODEX
{
    /// <summary>
    /// Sends key presses to the focused control as if they were typed (user32 keybd_event).
    /// </summary>
    public class EmulateInput
    {
        public enum VirtualKey : byte
        {
            VK_TAB = 0x09,
            UP = 0x26,
            DOWN = 0x28,
            OEM_COMMA = 0xBC
        }

        private const uint KEYEVENTF_KEYUP = 0x0002;

        [DllImport("user32.dll")]
        private static extern void keybd_event(byte bVk, byte bScan, uint dwFlags, UIntPtr dwExtraInfo);

        /// <summary>Presses and releases the key.</summary>
        public void PressKey(VirtualKey key)
        {
            keybd_event((byte)key, 0, 0, UIntPtr.Zero);
            keybd_event((byte)key, 0, KEYEVENTF_KEYUP, UIntPtr.Zero);
        }
    }
}
