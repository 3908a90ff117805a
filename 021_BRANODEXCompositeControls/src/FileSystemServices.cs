/*
 * Wraps Windows file-system queries for browsing controls: it resolves a mapped drive name to its
 * UNC path through mpr.dll, lists the subdirectories and files of a DirectoryInfo, DriveInfo or
 * path string, and tests whether a folder has entries through the kernel32 find functions. The
 * listing methods read the top level only and copy the results to a List. A second pass then
 * strips every hidden or system entry, so callers never see them. The extension overloads start
 * from these filtered lists and drop entries whose extension is not in the given set. The only
 * shared state is the invalid-handle constant.
 */
using System;
using System.IO;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using BRANODEX.Base;

namespace BRANODEX.CompositeControls
{
    public static class FileSystemServices
    {
    
        /// <summary>
        /// Sentinel that FindFirstFile returns when nothing matches or the path cannot be opened;
        /// IsDirectoryEmpty compares against it before using the handle.
        /// </summary>
        static readonly IntPtr INVALID_HANDLE_VALUE = new IntPtr(-1);
		/* 
	Verification of Network drive. returns Full network path for drive with "X" or more character    
	*/
		[DllImport("mpr.dll", EntryPoint="WNetGetUniversalName")]
		[return: MarshalAs(UnmanagedType.U4)]
		private static extern int WNetGetUniversalName(string lpLocalPath, [MarshalAs(UnmanagedType.U4)] int dwInfoLevel, IntPtr lpBuffer, [MarshalAs(UnmanagedType.U4)] ref int lpBufferSize);
		//'This Structure Holds MappingName structure which is returned while
		// Calling WNetGetUniversalName method
		[Serializable]
		[StructLayout(LayoutKind.Sequential, CharSet=CharSet.Unicode)]
		private class MyUNC
		{
			[MarshalAs(UnmanagedType.LPStr)]
			public string UniversalName;
			[MarshalAs(UnmanagedType.LPStr)]
			public string ConnectionName;
			[MarshalAs(UnmanagedType.LPStr)]
			public string RemainingPath;
		}

        /// <summary>
        /// Managed mirror of the native find-data record, which FindFirstFile and FindNextFile fill
        /// in place, so field order and sizes must match the native layout. CharSet Auto keeps the
        /// string fields at the same character width as the Auto find imports.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
        private struct WIN32_FIND_DATA
        {
            public uint dwFileAttributes;
            public System.Runtime.InteropServices.ComTypes.FILETIME ftCreationTime;
            public System.Runtime.InteropServices.ComTypes.FILETIME ftLastAccessTime;
            public System.Runtime.InteropServices.ComTypes.FILETIME ftLastWriteTime;
            public uint nFileSizeHigh;
            public uint nFileSizeLow;
            public uint dwReserved0;
            public uint dwReserved1;
            /// <summary>
            /// Fixed in-place buffer of 260 characters for the entry name; IsDirectoryEmpty reads
            /// only this field.
            /// </summary>
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 260)]
            public string cFileName;
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 14)]
            public string cAlternateFileName;
        }

        [DllImport("kernel32.dll", CharSet = CharSet.Auto)]
        static extern IntPtr FindFirstFile(string lpFileName, out WIN32_FIND_DATA lpFindFileData);

        [DllImport("kernel32.dll", CharSet = CharSet.Auto)]
        static extern bool FindNextFile(IntPtr hFindFile, out WIN32_FIND_DATA lpFindFileData);

        [DllImport("kernel32.dll")]
        static extern bool FindClose(IntPtr hFindFile);


        /// <summary>
        /// Get's the full UNC Path from a network drive mapping
        /// </summary>
        /// <param name="MappingName">All aspects of MappingName drive name are valid.</param>
        /// <returns>Mapped network drive's full UNC path</returns>
        public static string GetUncPath(string MappingName)
		{
			// Buffer size in bytes; it is passed by reference, so the native call may overwrite
			// it.
			int BUFFER = 2000;
			//Allocates memory
			IntPtr lpBuffer = Marshal.AllocHGlobal(BUFFER);
			// A zero status means success. The buffer then starts with the three string pointers
			// of the MyUNC layout, which PtrToStructure copies into managed strings before the
			// buffer is freed.
			if (WNetGetUniversalName(MappingName, 2, lpBuffer, ref BUFFER) == 0)
			{
				MyUNC myUNC = new MyUNC();
				Marshal.PtrToStructure(lpBuffer, myUNC);
				Marshal.FreeHGlobal(lpBuffer);
                return myUNC.UniversalName;
			}
			else
			{
				Marshal.FreeHGlobal(lpBuffer);
				// Any nonzero status yields an empty string rather than an exception, so callers
				// test for empty.
				return "";
			}
		}

        /// <summary>
        /// Returns true when the folder has at least one subdirectory, counting hidden and system
        /// ones, unlike GetDirectories. A DriveInfo is checked through its root folder, and any
        /// other type gives false. Count walks the whole enumeration even though one entry would
        /// answer.
        /// </summary>
        public static bool HasDirectories<T>(T directory)
        {
            if (directory is DirectoryInfo)
            {
                int count = (directory as DirectoryInfo).EnumerateDirectories().Count();
                if (count > 0)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            else if (directory is DriveInfo)
            {
                return HasDirectories<DirectoryInfo>((directory as DriveInfo).RootDirectory);
            }
            else
            {
                return false;
            }
            
        }

        /// <summary>
        /// Accepts a DirectoryInfo, a DriveInfo or a path string and returns the visible top-level
        /// subdirectories; any other type returns null.
        /// </summary>
        public static List<DirectoryInfo> GetDirectories<T>(T directory)
        {

            List<DirectoryInfo> directories = null;

            if (directory is DirectoryInfo)
            {
                directories = (directory as DirectoryInfo)
                    .EnumerateDirectories("*", SearchOption.TopDirectoryOnly)
                    .ToList();

                List<DirectoryInfo> hiddenOrSystemDirectories = new List<DirectoryInfo>();

                foreach (DirectoryInfo nextDirectory in directories)
                {
                    FileAttributes attributes = nextDirectory.Attributes;
                    // A folder that is both hidden and system is added twice. The second Remove
                    // finds nothing and only returns false, so the result is unchanged.
                    if ((attributes & FileAttributes.Hidden) == FileAttributes.Hidden)
                    {
                        hiddenOrSystemDirectories.Add(nextDirectory);
                    }
                    if ((attributes & FileAttributes.System) == FileAttributes.System)
                    {
                        hiddenOrSystemDirectories.Add(nextDirectory);
                    }
                }

                foreach (DirectoryInfo nextDirectory in hiddenOrSystemDirectories)
                {
                    // Removal happens after the loop because a List cannot be changed while it is
                    // being enumerated.
                    directories.Remove(nextDirectory);
                }

            }
            else if (directory is DriveInfo)
            {
                if ((directory as DriveInfo).IsReady)
                {
                    // Recurses once with the root DirectoryInfo, which takes the DirectoryInfo
                    // branch above.
                    directories = GetDirectories((directory as DriveInfo).RootDirectory);
                }
                else
                {
                    directories = new List<DirectoryInfo>();

                    // A drive that is not ready, such as an empty removable drive, yields a
                    // one-item list holding null. Callers must therefore expect a null entry
                    // rather than an empty list.
                    directories.Add(null);
                }
            }
            else if (directory is String)
            {

                // The string is treated as a folder path, and the filtering below repeats the
                // DirectoryInfo branch.
                DirectoryInfo dirInfo = new DirectoryInfo(directory as String);

                directories = dirInfo
                    .EnumerateDirectories("*", SearchOption.TopDirectoryOnly)
                    .ToList();

                List<DirectoryInfo> hiddenOrSystemDirectories = new List<DirectoryInfo>();

                foreach (DirectoryInfo nextDirectory in directories)
                {
                    FileAttributes attributes = nextDirectory.Attributes;

                    if ((attributes & FileAttributes.Hidden) == FileAttributes.Hidden)
                    {
                        hiddenOrSystemDirectories.Add(nextDirectory);
                    }

                    if ((attributes & FileAttributes.System) == FileAttributes.System)
                    {
                        hiddenOrSystemDirectories.Add(nextDirectory);
                    }
                }

                foreach (DirectoryInfo nextDirectory in hiddenOrSystemDirectories)
                {
                    directories.Remove(nextDirectory);
                }

            }

            return directories;
        }

        public static List<FileInfo> GetFiles(DirectoryInfo directory)
        {
            // The "*" pattern lists every file in the folder; hidden and system files are still
            // removed.
            return GetFiles(directory, "*");
        }

        public static List<FileInfo> GetFiles(DirectoryInfo directory, string filter)
        {

            // The filter is a wildcard pattern handled by EnumerateFiles, which throws if the
            // folder does not exist.
            List<FileInfo> files = directory
                    .EnumerateFiles(filter, SearchOption.TopDirectoryOnly)
                    .ToList();

            List<FileInfo> hiddenOrSystemFiles = new List<FileInfo>();

            foreach (FileInfo nextFile in files)
            {
                FileAttributes attributes = nextFile.Attributes;
                if ((attributes & FileAttributes.Hidden) == FileAttributes.Hidden)
                {
                    hiddenOrSystemFiles.Add(nextFile);
                }
                if ((attributes & FileAttributes.System) == FileAttributes.System)
                {
                    hiddenOrSystemFiles.Add(nextFile);
                }
            }

            foreach (FileInfo nextFile in hiddenOrSystemFiles)
            {
                files.Remove(nextFile);
            }

            return files;

        }

        public static List<FileInfo> GetFiles(DirectoryInfo directory, String[] extensions)
        {

            List<FileInfo> files = GetFiles(directory);

            //All extensions
            if (extensions == null || extensions.Length == 0)
            {
                return files;
            }

            // A single "*" entry also means no extension filter.
            if (extensions.Length == 1 && extensions[0] == "*")
            {
                return files;
            }

            List<FileInfo> filesToRemove = new List<FileInfo>();

            foreach (FileInfo nextFile in files)
            {
                // The file's extension is lowercased and its dot trimmed, and the result must
                // match an entry exactly, so entries must be lowercase with no dot. For example,
                // "Report.TXT" gives ".TXT" and then "txt", which matches "txt" but not "TXT" or
                // ".txt". A file with no extension gives "" and is kept only if the set contains
                // "".
                if (!extensions.Contains<String>(nextFile.Extension.ToLower().Trim(new char[] { '.' })))
                {
                    filesToRemove.Add(nextFile);
                }
            }

            foreach (FileInfo nextFile in filesToRemove)
            {
                files.Remove(nextFile);
            }

            return files;

        }

        public static List<FileInfo> GetFiles(DirectoryInfo directory, string filter, string[] extensions)
        {

            // The wildcard filter is applied by the enumeration first, then the extension set
            // narrows the result as in the overload above.
            List<FileInfo> files = GetFiles(directory, filter);

            //All extensions
            if (extensions == null || extensions.Length == 0)
            {
                return files;
            }

            List<FileInfo> filesToRemove = new List<FileInfo>();

            foreach (FileInfo nextFile in files)
            {
                if (!extensions.Contains<String>(nextFile.Extension.ToLower().Trim(new char[] { '.' })))
                {
                    filesToRemove.Add(nextFile);
                }
            }

            foreach (FileInfo nextFile in filesToRemove)
            {
                files.Remove(nextFile);
            }

            return files;

        }


        /// <summary>
        /// Returns true when the folder has no entry other than "." and "..", or when it does not
        /// exist; only a null argument throws.
        /// </summary>
        public static bool IsDirectoryEmpty(DirectoryInfo directory)
        {

            if (directory == null)
            {
                throw new ArgumentNullException("Argument is null");
            }

            if (!directory.Exists)
            {
                return true;
            }

            string fullPath = directory.FullName;

            if (!Directory.Exists(fullPath)) 
            {
                return true;
            }

            bool IsEmpty = true;

            // Builds the search pattern: "C:\Data" becomes "C:\Data\*", while "C:\" already ends
            // in a separator and becomes "C:\*".
            if (fullPath.EndsWith(Path.DirectorySeparatorChar.ToString()))
            {
                fullPath += "*";
            }
            else
            {
                fullPath += Path.DirectorySeparatorChar + "*";
            }

            WIN32_FIND_DATA findData;
            IntPtr findHandle = FindFirstFile(fullPath, out findData);

            if (findHandle != INVALID_HANDLE_VALUE)
            {
                try
                {
                    // The loop stops at the first real entry, so only a few records are read
                    // however large the folder is. With "." and ".." followed by "a.txt", the
                    // third record ends it.
                    do
                    {
                        if (findData.cFileName != "." && findData.cFileName != "..")
                        {
                            IsEmpty = false;
                        }
                    }
                    while (IsEmpty && FindNextFile(findHandle, out findData));
                }
                finally
                {
                    // Closing in finally releases the search handle even if the loop throws.
                    FindClose(findHandle);
                }

                return IsEmpty;

            }
            else
            {
                // An invalid handle, for example when the folder cannot be listed, is reported as
                // empty.
                return true;
            }
            
        }



    }//End class



}//End namespace
