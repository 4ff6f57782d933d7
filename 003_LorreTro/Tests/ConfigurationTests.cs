/*
 * Tests the admin password check, saving settings that contain markup characters, and unlocking
 * and saving the location field. The forms are driven by calling their private handlers through
 * Dialogs, whose watcher records and answers the windows they open. The password test changes the
 * shared default settings and restores them in a finally block. The location test writes its
 * result into the program's config file.
 */
using System.IO;
using System.Windows.Forms;
using NorleRio;
using Xunit;

namespace LorreTro.Tests
{
    public class ConfigurationTests
    {
        [Fact]
        public void AdminLoginAcceptsTheSettingsPasswordInAnyCaseOnly()
        {
            // The watcher has no answer, so each message box the login opens is recorded and then
            // closed.
            using (var d = new Dialogs())
            using (var login = new frmAdminLogin())
            {
                var pwd = Dialogs.Field<MyTextBox>(login, "txtAdminPwd");
                pwd.Text = "GLOBE";
                Dialogs.Call(login, "btnOK_Click");
                Assert.Contains(d.Seen, s => s.Contains(Properties.Resources.msgInvalidPassword));
                Assert.Equal(DialogResult.None, login.DialogResult);

                // Mixed case is accepted, so the default password is compared without regard to
                // case.
                pwd.Text = "gLoBaL";
                Dialogs.Call(login, "btnOK_Click");
                Assert.Equal(DialogResult.OK, login.DialogResult);

                // GLOBAL until the settings name another password.
                MyAppSettings.Default["AdminPassword"] = "Key42";
                try
                {
                    // DialogResult is reset so the next assertion sees only this click; the box
                    // still holds the old default, which the new password now refuses.
                    login.DialogResult = DialogResult.None;
                    Dialogs.Call(login, "btnOK_Click");
                    Assert.Equal(DialogResult.None, login.DialogResult);
                    pwd.Text = "KEY42";
                    Dialogs.Call(login, "btnOK_Click");
                    Assert.Equal(DialogResult.OK, login.DialogResult);
                }
                finally
                {
                    // Removing the key brings back the default password for later tests that share
                    // these settings.
                    MyAppSettings.Default.RemoveKey("AdminPassword");
                }
            }
        }

        [Fact]
        public void SettingsWithMarkupCharactersAreSavedAndReadBack()
        {
            string path = Path.GetTempFileName();
            var settings = new MyAppSettings(path);
            // The ampersand, angle brackets and quotes have to survive the save and a fresh read
            // from the same file.
            settings.LocationName = "Smith & Sons <\"Main\">";
            settings.Save();
            Assert.Equal("Smith & Sons <\"Main\">", new MyAppSettings(path).LocationName);
            File.Delete(path);
        }

        [Fact]
        public void LocationUnlockedByLoginAndSavedWhenValid()
        {
            // A commissioned device's location is locked until the admin login.
            MyAppSettings.Default.Commissioned = true;
            MyAppSettings.Default.Location = "";
            using (var config = new frmConfiguration())
            {
                config.Show();
                var location = Dialogs.Field<MyTextBox>(config, "txtLocation");
                Assert.False(location.Enabled);

                // The answer below captures this variable, so changing it later makes the next
                // keypad type a different key.
                string key = "A";
                using (var d = new Dialogs(f =>
                {
                    if (f is frmAdminLogin)
                    {
                        Dialogs.Field<MyTextBox>(f, "txtAdminPwd").Text = "global";
                        Dialogs.Call(f, "btnOK_Click");
                    }
                    else
                    {
                        KeypadTests.Tap((frmKeyPad)f, key);
                        Dialogs.Call(f, "btnOk_Click");
                    }
                }))
                {
                    Dialogs.Call(config, "btnEdit_Click");
                    Assert.True(location.Enabled);

                    // The double click opens the keypad, which the answer fills with the current
                    // key and confirms; a single letter is refused as a location.
                    KeypadTests.DoubleClick(location);
                    Assert.Equal("A", location.Text);
                    Dialogs.Call(config, "btnOK_Click");
                    Assert.Contains(d.Seen, s => s.Contains(Properties.Resources.msgInvalidLocation));
                    Assert.Equal(DialogResult.None, config.DialogResult);

                    key = "B";
                    // The second keypad appends to the text already there, giving AB, which is
                    // accepted and saved.
                    KeypadTests.DoubleClick(location);
                    Dialogs.Call(config, "btnOK_Click");
                    Assert.Equal(DialogResult.OK, config.DialogResult);
                }
                // The default settings are written to the config file beside the program's
                // assembly, as an add entry with its key and value.
                Assert.Contains("<add key=\"Location\" value=\"AB\" />", File.ReadAllText(typeof(MyAppSettings).Assembly.Location + ".config"));
            }
        }
    }
}
