using System.IO;
using System.Diagnostics;
using Microsoft.Win32;
using System;

namespace BRANODEX
{
    /// <summary>
    /// The Actual version information of a specifiek Office program located in a directory
    /// </summary>
    public class OfficeVersionInfo
    {
        private readonly string _FullVersionNumber = "";
        /// <summary>
        /// The Full Version Number
        /// </summary>
        public string FullVersionNumber
        {
            get { return _FullVersionNumber; }
        }

        private readonly string _FullOfficeVersionName = "";
        /// <summary>
        /// The Full Office Version Name
        /// </summary>
        public string FullOfficeVersionName
        {
            get { return _FullOfficeVersionName; }
        }

        public OfficeVersionInfo(string installPath)
        {
            // The path is joined with a fixed separator. For example, "C:\X" becomes
            // "C:\X\winword.exe".
            string fileName = installPath + @"\winword.exe";
            // If the file is missing, both properties stay empty strings.
            if (File.Exists(fileName))
            {
                FileVersionInfo fileInfo = FileVersionInfo.GetVersionInfo(fileName);

                _FullVersionNumber = fileInfo.ProductVersion;
                _FullOfficeVersionName = fileInfo.ProductName;
            }
        }
    }
}
