/*
 * Loads and saves the UserInterfaceDefinition XML file whose path is stored in the
 * UserInterfacePath setting, and reads and writes that setting and LogoPath. Loading replaces two
 * element names in the file text and writes the changed text back to disk before deserializing,
 * and it yields null on a blank path, a missing file or unreadable XML. Saving overwrites only a
 * file that already exists.
 */
using BRANODEX;
using BRANODEX.Services;
using System;
using System.IO;
using System.Linq;
using System.Xml.Serialization;
using UserInterface.MVVM;

namespace BusinessLogic
{
    public class UserInterfaceService
    {
        private const string UserInterfacePathInstelling = "UserInterfacePath";
        private const string LogoPathInstelling = "LogoPath";

        public UserInterfaceDefinition LoadUserInterface()
        {
            string path = GetUserInterfacePath();

            if (string.IsNullOrEmpty(path))
            {
                return null;
            }

            return LoadUserInterface(path);
        }

        /// <summary>
        /// Read errors from File.ReadAllText are not caught here; only deserialization errors turn
        /// into null.
        /// </summary>
        public UserInterfaceDefinition LoadUserInterface(string path)
        {
            if (string.IsNullOrEmpty(path))
            {
                return null;
            }

            if (!File.Exists(path))
            {
                return null;
            }

            string xmlText = File.ReadAllText(path);
            
            // Replaces the text anywhere in the file and writes it back, so the file on disk is
            // converted once and later loads find nothing to replace.
            if (xmlText.Contains("RelatieDigiRecord"))
            {
                xmlText = xmlText.Replace("RelatieDigiRecord", "MijnDigiRecord");
                File.WriteAllText(path, xmlText);
            }
            
            if (xmlText.Contains("Dossiermanager"))
            {
                xmlText = xmlText.Replace("Dossiermanager", "Bestandsregistraties");
                File.WriteAllText(path, xmlText);
            }

            // Any deserialization exception is swallowed and reported as null.
            try
            {
                return ReadFromXml(xmlText);
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// The path is not checked for blanks, and SaveToFile simply returns when no file exists
        /// there.
        /// </summary>
        public void SaveUserInterface(UserInterfaceDefinition userInterface)
        {
            string path = InstellingenService.Current.GetInstelling(UserInterfacePathInstelling);
            SaveToFile(userInterface, path);
        }

        /// <summary>
        /// Blank settings come back as null, so callers test for a single case.
        /// </summary>
        public string GetUserInterfacePath()
        {
            string path = InstellingenService.Current.GetInstelling(UserInterfacePathInstelling);
            if (string.IsNullOrWhiteSpace(path))
            {
                return null;
            }

            return path;
        }

        public void SetUserInterfacePath(string path)
        {
            InstellingenService.Current.SetInstelling(UserInterfacePathInstelling, path, "UserInterface update");
        }

        public string GetLogoPath()
        {
            string path = InstellingenService.Current.GetInstelling(LogoPathInstelling);
            if (string.IsNullOrWhiteSpace(path))
            {
                return null;
            }

            return path;
        }

        public void SetLogoPath(string path)
        {
            InstellingenService.Current.SetInstelling(LogoPathInstelling, path, "Logo update");
        }

        static UserInterfaceDefinition ReadFromXml(string xml)
        {
            if (string.IsNullOrEmpty(xml))
                return null;
            var serializer = new XmlSerializer(typeof(UserInterfaceDefinition));
            using (var reader = new StringReader(xml))
                return (UserInterfaceDefinition)serializer.Deserialize(reader);
        }

        /// <summary>
        /// Never creates a new file. Attributes such as read-only are cleared before StreamWriter
        /// truncates and rewrites the file.
        /// </summary>
        void SaveToFile(UserInterfaceDefinition userInterfaceDefinition, string filePath)
        {
            if (!File.Exists(filePath))
            {
                return;
            }

            File.SetAttributes(filePath, FileAttributes.Normal);

            using (TextWriter writer = new StreamWriter(filePath))
            {
                var serializer = new XmlSerializer(typeof(UserInterfaceDefinition));
                serializer.Serialize(writer, userInterfaceDefinition);
            }
        }
    }
}
