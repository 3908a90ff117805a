using System;
using BRANODEX.Configuration;
using BRANODEX.Tests.BaseLayer;
using Microsoft.Office.Interop.Word;
using WelraLor.Office.Word2013;
using Xunit;

namespace BRANODEX.Tests.Office
{
    [Collection("ConfigService")]
    public class WordHelperTests
    {
        // A dialog whose one late-bound field is the file name.
        public class FileSaveAsDialog : Dialog
        {
            public string Name { get; set; }
        }

        [Fact]
        public void TheActiveDocumentIsFoundOnlyWhileADocumentIsOpen()
        {
            var word = new Application();
            Assert.False(word.HasActiveDocument());
            Assert.Null(word.GetActiveDocument());

            var document = word.Documents.Add();

            Assert.True(word.HasActiveDocument());
            Assert.Same(document, word.GetActiveDocument());
        }

        [Fact]
        public void ADialogFieldIsSetByItsName()
        {
            var dialog = new FileSaveAsDialog();
            dialog.SetProperty("Name", "Brief.docx");

            Assert.Equal("Brief.docx", dialog.Name);
            Assert.Throws<MissingMethodException>(() => dialog.SetProperty("Format", 16));
            Assert.Throws<ArgumentNullException>(() => dialog.SetProperty("", 16));
        }

        [Fact]
        public void TheCultureComesFromTheConfigurationAndAnUnknownOneIsTriedAgain()
        {
            using (new ConfigSandbox())
            {
                var localization = new LocalizationSource();
                ConfigService.Current.SetVariable("Culture", "xx-Onzin");
                Assert.Equal("nl-NL", localization.GetCurrentCulture().Name);

                ConfigService.Current.SetVariable("Culture", "en-GB");

                Assert.Equal("[en-GB]:[Titel]", localization["Titel"]);
            }
        }
    }
}
