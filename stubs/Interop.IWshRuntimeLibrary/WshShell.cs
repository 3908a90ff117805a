// Stand-in for the COM interop assembly of the Windows Script Host object model
// (Interop.IWshRuntimeLibrary: WshShell, IWshCollection, IWshShortcut), which can't be had
// without COM. SpecialFolders maps names to Environment folders; a shortcut's Save writes a
// Shell Link (.lnk) file holding the target path, working folder, arguments and icon.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace IWshRuntimeLibrary
{
    public interface IWshCollection
    {
        object Item(ref object Index);
    }

    public interface IWshShortcut
    {
        string FullName { get; }
        string Arguments { get; set; }
        string Description { get; set; }
        string IconLocation { get; set; }
        string TargetPath { get; set; }
        int WindowStyle { get; set; }
        string WorkingDirectory { get; set; }
        void Save();
    }

    public class WshShell
    {
        private static readonly Dictionary<string, Environment.SpecialFolder> Folders =
            new Dictionary<string, Environment.SpecialFolder>(StringComparer.OrdinalIgnoreCase)
            {
                { "Desktop", Environment.SpecialFolder.DesktopDirectory },
                { "AllUsersDesktop", Environment.SpecialFolder.CommonDesktopDirectory },
                { "Programs", Environment.SpecialFolder.Programs },
                { "StartMenu", Environment.SpecialFolder.StartMenu },
                { "Startup", Environment.SpecialFolder.Startup },
                { "Favorites", Environment.SpecialFolder.Favorites },
                { "MyDocuments", Environment.SpecialFolder.MyDocuments },
                { "Templates", Environment.SpecialFolder.Templates },
            };

        public IWshCollection SpecialFolders
        {
            get { return new SpecialFolderCollection(); }
        }

        public object CreateShortcut(string PathLink)
        {
            return new Shortcut(PathLink);
        }

        private sealed class SpecialFolderCollection : IWshCollection
        {
            public object Item(ref object Index)
            {
                Environment.SpecialFolder folder;
                return Folders.TryGetValue(Convert.ToString(Index), out folder) ? Environment.GetFolderPath(folder) : "";
            }
        }

        private sealed class Shortcut : IWshShortcut
        {
            public Shortcut(string fullName)
            {
                FullName = fullName;
                WindowStyle = 1;
            }

            public string FullName { get; private set; }
            public string Arguments { get; set; }
            public string Description { get; set; }
            public string IconLocation { get; set; }
            public string TargetPath { get; set; }
            public int WindowStyle { get; set; }
            public string WorkingDirectory { get; set; }

            /// <summary>Writes the MS-SHLLINK layout: header, LinkInfo with the local base path, then the Unicode strings.</summary>
            public void Save()
            {
                const int HasLinkInfo = 0x2, HasName = 0x4, HasWorkingDir = 0x10, HasArguments = 0x20, HasIconLocation = 0x40, IsUnicode = 0x80;
                using (var w = new BinaryWriter(File.Create(FullName)))
                {
                    w.Write(0x4C);
                    w.Write(new Guid("00021401-0000-0000-C000-000000000046").ToByteArray());
                    w.Write(HasLinkInfo | HasName | HasWorkingDir | HasArguments | HasIconLocation | IsUnicode);
                    w.Write(0x20);                 // FILE_ATTRIBUTE_ARCHIVE
                    w.Write(new byte[24]);         // creation, access and write times
                    w.Write(0);                    // file size
                    w.Write(0);                    // icon index
                    w.Write(WindowStyle == 3 ? 3 : WindowStyle == 7 ? 7 : 1);
                    w.Write((short)0);             // hot key
                    w.Write(new byte[10]);         // reserved
                    byte[] basePath = Encoding.Default.GetBytes((TargetPath ?? "") + "\0");
                    w.Write(28 + basePath.Length + 1);  // LinkInfoSize
                    w.Write(28);                   // LinkInfoHeaderSize
                    w.Write(0);                    // no VolumeID, no network link
                    w.Write(0);                    // VolumeIDOffset
                    w.Write(28);                   // LocalBasePathOffset
                    w.Write(0);                    // CommonNetworkRelativeLinkOffset
                    w.Write(28 + basePath.Length); // CommonPathSuffixOffset
                    w.Write(basePath);
                    w.Write((byte)0);              // empty common path suffix
                    foreach (string s in new[] { Description, WorkingDirectory, Arguments, IconLocation })
                    {
                        string v = s ?? "";
                        w.Write((short)v.Length);
                        w.Write(Encoding.Unicode.GetBytes(v));
                    }
                    w.Write(0);                    // terminal block
                }
            }
        }
    }
}
