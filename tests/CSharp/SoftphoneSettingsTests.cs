/*
 * Drives the Settings dialog through its non-public fields, reached by reflection, to check three
 * things: edits reach the control at once, saving writes settings.xml in the working directory and
 * a freshly opened dialog reloads it, and cancelling writes nothing. Each test gets its own
 * temporary directory as the current directory, so the relative settings file never carries over
 * from one test to another.
 */
using System;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using AxSIPActiveXLib;
using softphone;
using Xunit;

namespace Tests
{
    /// <summary>
    /// 010_softphone's Settings dialog over a live AxSIPClientCtl (needs a display: xvfb-run).
    /// </summary>
    public class SoftphoneSettingsTests : IDisposable
    {
        /// <summary>
        /// The GUID suffix gives every test instance a directory no other run shares.
        /// </summary>
        readonly string directory = Path.Combine(Path.GetTempPath(), "softphone-" + Guid.NewGuid().ToString("N"));
        readonly string previous = Environment.CurrentDirectory;

        public SoftphoneSettingsTests()
        {
            Directory.CreateDirectory(directory);
            Environment.CurrentDirectory = directory;
        }

        /// <summary>
        /// Restores the previous working directory before the recursive delete, which also removes
        /// any settings.xml a test wrote, so later code does not run inside a deleted folder.
        /// </summary>
        public void Dispose()
        {
            Environment.CurrentDirectory = previous;
            Directory.Delete(directory, true);
        }

        static T Field<T>(Settings dialog, string name)
        {
            // A misspelt field name makes GetField return null, so the test fails with a
            // NullReferenceException rather than a clear message.
            return (T)typeof(Settings).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(dialog);
        }

        static Settings Open(out AxSIPClientCtl ctl)
        {
            ctl = new AxSIPClientCtl();
            // The control is created before the dialog is given it, so values such as the output
            // device names the save test compares against come from a live control.
            ctl.CreateControl();
            var dialog = new Settings(ref ctl);
            dialog.Show();
            return dialog;
        }

        [Fact]
        public void Save_writes_the_fields_and_the_next_dialog_loads_them()
        {
            AxSIPClientCtl ctl;
            Settings dialog = Open(out ctl);
            Assert.Equal(ctl.GetOutDevName(0), Field<ComboBox>(dialog, "CbSpeakerDevice").Items[0]);
            Field<TextBox>(dialog, "TbLoginID").Text = "alice";
            Field<TextBox>(dialog, "TbSIPProxy").Text = "127.0.0.1:5080";
            Field<CheckBox>(dialog, "CbAGC").Checked = true;
            Field<CheckBox>(dialog, "CbICE").Checked = true;
            Field<TextBox>(dialog, "TbPassword").Text = "secret";
            Assert.True(ctl.AGC);
            Assert.True(ctl.ICE);
            // The box labelled Disable turns keep-alive off; unticking it turns it on.
            Field<TextBox>(dialog, "TbKeepaliveInterval").Text = "30";
            Field<CheckBox>(dialog, "Disable_alive").Checked = true;
            Assert.Equal(0, ctl.NATKeepAlive);
            Field<CheckBox>(dialog, "Disable_alive").Checked = false;
            Assert.Equal(30, ctl.NATKeepAlive);
            typeof(Settings).GetMethod("Save", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(dialog, null);
            // The password must come back in the reopened dialog without appearing as plain text
            // in the saved file.
            Assert.DoesNotContain("secret", File.ReadAllText("settings.xml"));

            AxSIPClientCtl next;
            Settings reopened = Open(out next);
            Assert.Equal("alice", Field<TextBox>(reopened, "TbLoginID").Text);
            Assert.Equal("127.0.0.1:5080", Field<TextBox>(reopened, "TbSIPProxy").Text);
            Assert.Equal("secret", Field<TextBox>(reopened, "TbPassword").Text);
            Assert.True(Field<CheckBox>(reopened, "CbAGC").Checked);
            Assert.True(next.AGC);
            Assert.True(next.ICE);
        }

        [Fact]
        public void Cancel_closes_without_writing()
        {
            AxSIPClientCtl ctl;
            Settings dialog = Open(out ctl);
            Field<TextBox>(dialog, "TbLoginID").Text = "alice";
            Field<Button>(dialog, "button1").PerformClick();
            Assert.True(dialog.IsDisposed);
            Assert.False(File.Exists("settings.xml"));
        }
    }
}
