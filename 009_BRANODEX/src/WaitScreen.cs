/*
 * Tracks a running flag. Start sets it only when PMWait.exe exists in the working directory, and
 * Stop clears it.
 */
using System.Windows;
using BRANODEX.Configuration;

namespace BRANODEX
{
    public class WaitScreen
    {
        private bool running;

        public WaitScreen()
        {
        }

        /// <summary>
        /// Both Start overloads behave alike: running ends up true when PMWait.exe exists,
        /// otherwise false.
        /// </summary>
        public void Start()
        {
            if (running)
            {
                running = false;
            }

            if (System.IO.File.Exists("PMWait.exe"))
            {
                running = true;
            }
        }

        public void Start(Point point)
        {
            if (running)
            {
                running = false;
            }

            if (System.IO.File.Exists("PMWait.exe"))
            {
                running = true;
            }
        }

        public void Stop()
        {
            running = false;
        }
    }
}
