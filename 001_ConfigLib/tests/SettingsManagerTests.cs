using System;
using System.IO;
using Xunit;

namespace ConfigLib.Tests
{
    public class SettingsManagerTests
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so every test gets its own random temp folder
        /// and the two tests that write settings_net.xml never share a file.
        /// </summary>
        readonly string _folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        /// <summary>
        /// The second test depends on this one manager still working after one of its Load calls
        /// has thrown.
        /// </summary>
        readonly SettingsManager _manager = new SettingsManager();

        public SettingsManagerTests()
        {
            // Runs before each test body, so the folder exists before Save writes into it.
            Directory.CreateDirectory(_folder);
        }

        [Fact]
        public void SaveThenLoadKeepsEveryField_AndLoadOfAMissingFileThrows()
        {
            string fileName = Path.Combine(_folder, "settings_net.xml");
            Settings settings = new Settings();
            settings.LogonForm.UserName = "ann";
            settings.LogonForm.Password = "c2VjcmV0";
            settings.LogonForm.Remember = true;
            settings.ImageForm.Width = 500;
            settings.ImageForm.Height = 400;
            settings.ImageForm.Top = 40;
            settings.ImageForm.Left = 30;
            settings.ImageForm.PicturePath = "/pictures/a.png";

            _manager.Save(settings, fileName);
            Settings loaded = _manager.Load(fileName);

            Assert.Equal("ann", loaded.LogonForm.UserName);
            Assert.Equal("c2VjcmV0", loaded.LogonForm.Password);
            Assert.True(loaded.LogonForm.Remember);
            Assert.Equal(500, loaded.ImageForm.Width);
            Assert.Equal(400, loaded.ImageForm.Height);
            Assert.Equal(40, loaded.ImageForm.Top);
            Assert.Equal(30, loaded.ImageForm.Left);
            Assert.Equal("/pictures/a.png", loaded.ImageForm.PicturePath);
            // An absent file must raise FileNotFoundException rather than yield default settings.
            Assert.Throws<FileNotFoundException>(() => _manager.Load(Path.Combine(_folder, "missing.xml")));
        }

        [Fact]
        public void SaveAfterALoadOfAnUnreadableFileHasThrown_WritesThatFile()
        {
            string fileName = Path.Combine(_folder, "settings_net.xml");
            File.WriteAllText(fileName, "this is not xml <");
            // Content that is not XML must fail with InvalidOperationException.
            Assert.Throws<InvalidOperationException>(() => _manager.Load(fileName));

            Settings settings = new Settings();
            settings.LogonForm.UserName = "ann";
            // Save has to overwrite the very file the failed Load just read.
            _manager.Save(settings, fileName);

            Assert.Equal("ann", _manager.Load(fileName).LogonForm.UserName);
        }

        [Fact]
        public void GetSpecialFolderGivesTheNamedFolder_AndRejectsAnyOtherName()
        {
            // On Unix, .NET resolves the ApplicationData special folder from XDG_CONFIG_HOME, so
            // pointing it at the temp folder gives the expected path; the setting is process-wide.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _folder);

            Assert.Equal(_folder, _manager.GetSpecialFolder("ApplicationData"));
            // A name that matches no special folder must throw ArgumentException.
            Assert.Throws<ArgumentException>(() => _manager.GetSpecialFolder("NoSuchFolder"));
        }
    }
}
