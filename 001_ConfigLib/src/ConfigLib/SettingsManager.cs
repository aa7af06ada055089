/*
 * Writes a Settings object to an XML file and reads it back with an XmlSerializer built for the
 * Settings type, so the nested LogonForm and ImageForm travel with it. It also turns a
 * special-folder name into a path. The three methods share no state, so they may be called in any
 * order on one instance, and COM clients reach them through _SettingsManager.
 */
using System;
using System.Linq;
using System.Xml;
using System.Xml.Serialization;
using System.IO;
using Microsoft.VisualBasic;

namespace ConfigLib
{
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [Microsoft.VisualBasic.ComClass(SettingsManager.ClassId, SettingsManager.InterfaceId, SettingsManager.EventsId)]
	[System.Runtime.InteropServices.Guid(SettingsManager.ClassId)]
    public class SettingsManager : SettingsManager._SettingsManager
    {
        public const string ClassId = "6FD6B8D1-87E8-4A1B-ABE9-20984CF41C11";
        public const string InterfaceId = "2454F7C6-C5A8-4AB2-AB5F-6C6D01815337";
        public const string EventsId = "00542DC3-7670-4E77-B0A5-08B9582A13F9";

        public SettingsManager()
        {
        }

        /// <summary>
        /// Save(settings, fileName)
        /// Serializes the configuration to an XML file
        /// </summary>
        public void Save(Settings settings, string fileName)
        {
            System.IO.Stream stream;
            System.Xml.Serialization.XmlSerializer xmlSer = new System.Xml.Serialization.XmlSerializer(typeof(ConfigLib.Settings));
            // FileMode.Create makes the file or truncates an existing one, so a save replaces the
            // whole previous content.
            stream = System.IO.File.Open(fileName, System.IO.FileMode.Create, System.IO.FileAccess.Write);
            xmlSer.Serialize(stream, settings);
            stream.Close();
        }

        /// <summary>
        /// Load(fileName)
        /// De-Serializes the configuration from an XMLFile
        /// </summary>
        public Settings Load(string fileName)
        {
            System.IO.Stream stream;
            Settings settings;
            System.Xml.Serialization.XmlSerializer xmlSer = new System.Xml.Serialization.XmlSerializer(typeof(ConfigLib.Settings));
            // FileMode.Open throws if the file is missing. The finally block closes the stream
            // whether or not deserialization throws, and on failure the exception leaves Load
            // without returning a result.
            stream = System.IO.File.Open(fileName, System.IO.FileMode.Open, FileAccess.Read);
            try {
                settings = (Settings)xmlSer.Deserialize(stream);
            } finally {
                stream.Close();
            }
            return settings;
        }

        /// <summary>
        /// GetSpecialFolder  Returns the path of the special folder named by folderID, e.g. CommonDocuments, CommonApplicationData, MyDocuments, ApplicationData, Desktop
        /// </summary>
        public string GetSpecialFolder(string folderID)
        {
            // Enum.Parse matches the name case-sensitively and throws ArgumentException for an
            // unknown one; for example "Desktop" becomes Environment.SpecialFolder.Desktop, and
            // GetFolderPath then returns that folder's path.
            Environment.SpecialFolder folderEnum = (Environment.SpecialFolder)System.Enum.Parse(typeof(Environment.SpecialFolder), folderID);
            return Environment.GetFolderPath(folderEnum);
        }

        [System.Runtime.InteropServices.Guid(InterfaceId)]
        [System.Runtime.InteropServices.ComVisible(true)]
        public interface _SettingsManager
        {

            [System.Runtime.InteropServices.DispId(0x1)]
            void Save(Settings settings, string fileName);

            [System.Runtime.InteropServices.DispId(0x2)]
            Settings Load(string fileName);

            [System.Runtime.InteropServices.DispId(0x3)]
            string GetSpecialFolder(string folderID);
        }
    }
}
