using System;
using System.IO;
using System.Linq;
using BRANODEX.CompositeControls;
using Xunit;

namespace BRANODEX.Tests.CompositeControls
{
    public class FileSystemServicesTests : IDisposable
    {
        private readonly DirectoryInfo folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "BRANODEX.Tests." + Guid.NewGuid().ToString("N")));

        private void Create(string name, bool hidden = false)
        {
            var file = new FileInfo(Path.Combine(folder.FullName, name));
            System.IO.File.WriteAllText(file.FullName, "");
            if (hidden)
                file.Attributes |= FileAttributes.Hidden;
        }

        [Fact]
        public void ExtensionsMatchWithoutDotOrCaseAndHiddenEntriesStayOut()
        {
            Create("Rapport.PDF");
            Create("brief.docx");
            Create("notities.txt");
            Create(".verborgen.pdf", hidden: true);
            folder.CreateSubdirectory("Jaar 2024");
            folder.CreateSubdirectory(".intern").Attributes |= FileAttributes.Hidden;

            Assert.Equal(new[] { "Rapport.PDF", "brief.docx" }, FileSystemServices.GetFiles(folder, new[] { "pdf", "docx" }).Select(f => f.Name).OrderBy(n => n, StringComparer.Ordinal));
            Assert.Equal(3, FileSystemServices.GetFiles(folder, new[] { "*" }).Count);
            Assert.Empty(FileSystemServices.GetFiles(folder, "*", new[] { "*" }));
            Assert.Equal("Jaar 2024", FileSystemServices.GetDirectories(folder.FullName).Single().Name);
            Assert.True(FileSystemServices.HasDirectories(folder));
            Assert.False(FileSystemServices.HasDirectories(folder.FullName));
            Assert.True(FileSystemServices.IsDirectoryEmpty(new DirectoryInfo(Path.Combine(folder.FullName, "ontbreekt"))));
        }

        public void Dispose() => folder.Delete(true);
    }
}
