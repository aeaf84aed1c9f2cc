/*
 * Tests saving, choosing and deleting the filter presets of frmTweakFilters by working its
 * controls, then reopening it. Each test gets its own temporary folder for the settings file,
 * which is deleted on dispose. Parallel runs are disabled because ConfigFile.Instance() is one
 * shared object. User events are raised by calling the controls' protected On methods through
 * reflection, and a timer answers the modal name dialog.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Xml;
using SoConfigFile;
using Xunit;
using FilterPreset = SoWavFilter.frmTweakFilters.FilterPreset;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace SoWavFilter.Tests
{
    /// <summary>
    /// Drives the dialog as a user does, on a settings file of each test's own; "reopening" loads
    /// the file anew and opens a new dialog.
    /// </summary>
    public class FilterPresetTests : IDisposable
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so every test gets a fresh folder and sees no
        /// other test's presets.
        /// </summary>
        private readonly string folder = Path.Combine(Path.GetTempPath(), "SoWavFilterTests-" + Guid.NewGuid().ToString("N"));
        private SoWavFilter filters;
        private frmTweakFilters form;

        public FilterPresetTests()
        {
            Reopen();
        }

        public void Dispose()
        {
            form.Dispose();
            if (Directory.Exists(folder)) Directory.Delete(folder, true);
        }

        private void Reopen()
        {
            // The old dialog is disposed before the settings are reloaded, and the new one is
            // built on a new SoWavFilter, so what it shows comes only from the file.
            if (form != null) form.Dispose();
            // LoadCommon puts the folder under the common data folder unless it is absolute.
            ConfigFile.Instance().LoadCommon(folder, "configDoctor.xml");
            filters = new SoWavFilter();
            form = new frmTweakFilters(filters);
            form.Show();
        }

        private T Get<T>(string name) where T : Control
        {
            // Searches child controls at any depth; a missing name throws on the index rather than
            // giving null.
            return (T)form.Controls.Find(name, true)[0];
        }

        private static void Raise(Control control, string onEvent, EventArgs e)
        {
            // Setting a value in code doesn't raise user events such as SelectionChangeCommitted
            // or Scroll, so the protected On method is invoked directly, picked by the exact
            // EventArgs type.
            control.GetType().GetMethod(onEvent, BindingFlags.Instance | BindingFlags.NonPublic, null, new[] { e.GetType() }, null)
                .Invoke(control, new object[] { e });
        }

        private FilterPreset Selected { get { return (FilterPreset)Get<ComboBox>("cbPreset").SelectedItem; } }

        private string[] Names { get { return Get<ComboBox>("cbPreset").Items.Cast<FilterPreset>().Select(p => p.Name).ToArray(); } }

        private void Pick(string name)
        {
            ComboBox cb = Get<ComboBox>("cbPreset");
            cb.SelectedItem = cb.Items.Cast<FilterPreset>().First(p => p.Name == name);
            Raise(cb, "OnSelectionChangeCommitted", EventArgs.Empty);
        }

        private void SetGain(int value)
        {
            TrackBar tb = Get<TrackBar>("tbGain");
            tb.Value = value;
            Raise(tb, "OnScroll", EventArgs.Empty);
        }

        private void SaveNew(string name)
        {
            // The name dialog is modal: a timer running in its loop types the name and clicks OK.
            Timer timer = new Timer { Interval = 50 };
            timer.Tick += (s, e) =>
            {
                frmNewFilterName dialog = Application.OpenForms.OfType<frmNewFilterName>().FirstOrDefault();
                // Ticks before the dialog opens do nothing; the timer stops at the first tick that
                // finds it, so the name is typed once.
                if (dialog == null) return;
                timer.Stop();
                dialog.Controls.Find("txtName", true)[0].Text = name;
                ((Button)dialog.Controls.Find("btnOK", true)[0]).PerformClick();
            };
            timer.Start();
            // The timer must be started before this click, because its ticks run in the modal
            // dialog's message loop.
            Get<Button>("btnPresetSaveNew").PerformClick();
            timer.Dispose();
        }

        [Fact]
        public void TuningChangesTheFilterAtOnce()
        {
            SetGain(20);
            Get<CheckBox>("chkLPF").Checked = false;
            // The controls change the filter object directly, with no save needed, and unticking
            // the low-pass hides the range bar's upper mark.
            Assert.Equal(20, filters.FinalGain);
            Assert.False(filters.EnableLPF);
            Assert.False(Get<SORangeBar.SORangeBar>("soRangeBar1").ShowHighMark);
        }

        [Fact]
        public void SaveNewAddsThePresetAndItSurvivesReopening()
        {
            SetGain(20);
            SaveNew("Murmur");
            Assert.Equal(new[] { "Default", "Murmur" }, Names);
            Assert.Equal("Murmur", Selected.Name);
            Assert.True(Get<Button>("btnPresetDelete").Enabled);

            Reopen();
            // Reopening restores both the chosen preset and its gain from the file.
            Assert.Equal("Murmur", Selected.Name);
            Assert.Equal(20, filters.FinalGain);
        }

        [Fact]
        public void SaveOverwritesTheChosenPresetOnly()
        {
            SetGain(10);
            SaveNew("A");
            SaveNew("B");
            Pick("A");
            SetGain(30);
            Get<Button>("btnPresetSave").PerformClick();

            Reopen();
            Assert.Equal(new[] { "Default", "A", "B" }, Names);
            Assert.Equal(30, filters.FinalGain);
            Pick("B");
            // B keeps the gain of 10 it was saved with; only A was overwritten.
            Assert.Equal(10, filters.FinalGain);
        }

        [Fact]
        public void TheChosenPresetIsLoadedAndRemembered()
        {
            SetGain(10);
            SaveNew("A");
            SetGain(30);
            SaveNew("B");
            Pick("A");
            Assert.Equal(10, filters.FinalGain);

            Reopen();
            Assert.Equal("A", Selected.Name);
            Pick("Default");
            Assert.Equal(6, filters.FinalGain);

            Reopen();
            // Picking Default, with no save, is also remembered across reopening.
            Assert.Equal("Default", Selected.Name);
        }

        [Fact]
        public void DeleteRemovesThePresetAndSelectsTheOneBefore()
        {
            SetGain(10);
            SaveNew("A");
            SetGain(30);
            SaveNew("B");
            Get<Button>("btnPresetDelete").PerformClick();
            Assert.Equal(new[] { "Default", "A" }, Names);
            // Deleting the last of three presets selects the one before it and loads its values
            // into the filter.
            Assert.Equal("A", Selected.Name);
            Assert.Equal(10, filters.FinalGain);

            Reopen();
            Assert.Equal(new[] { "Default", "A" }, Names);
            Assert.Equal("A", Selected.Name);
        }

        [Fact]
        public void DefaultIsNeitherSavedNorDeleted()
        {
            SaveNew("A");
            Pick("Default");
            SetGain(40);
            Get<Button>("btnPresetSave").PerformClick();
            Get<Button>("btnPresetDelete").PerformClick();
            // Save is disabled while Default is chosen; the two clicks above must have changed
            // nothing in the file.
            Assert.False(Get<Button>("btnPresetSave").Enabled);
            // Only A's node is in the file.
            Assert.Single(ConfigFile.Instance().GetNode("steth").ChildNodes.Cast<XmlNode>()
                .Where(n => n.Name.StartsWith("FilterPreset") && n.Name != "FilterPresets"));

            Reopen();
            Assert.Equal(new[] { "Default", "A" }, Names);
            // The gain of 40 set on Default was not kept.
            Assert.Equal(6, filters.FinalGain);
        }
    }
}
