/*
 * Edits the settings of the SoWavFilter passed to the constructor and keeps named presets of those
 * settings in the shared ConfigFile. Each control handler writes its value straight into that
 * filter object, so the filter changes as soon as a control moves. TriggerAllChanged replays every
 * handler to push the whole form state at once. Presets are read from config into filterPresets
 * behind a built-in "Default" entry and bound to the combo box. Picking one copies its values into
 * the controls and then into the filter. Save, save-as-new and delete write the config file, then
 * rebuild or rebind the list.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using SoConfigFile;

namespace SoWavFilter
{
    public partial class frmTweakFilters : Form
    {
        /// <summary>
        /// One preset's values as stored under "steth/FilterPreset{Guid}/..."; Name is what the
        /// combo box shows through DisplayMember.
        /// </summary>
        public class FilterPreset
        {
            private string _name;
            public string Name
            {
                get
                {
                    return _name;
                }
                set
                {
                    _name = value;
                }
            }

            /// <summary>
            /// When applied, true checks rbHPFFirst and false checks rbLPFFirst.
            /// </summary>
            private bool _orderHPFFirst;
            public bool OrderHPFFirst
            {
                get
                {
                    return _orderHPFFirst;
                }
                set
                {
                    _orderHPFFirst = value;
                }
            }

            /// <summary>
            /// Stored as the tbGain position, which the designer limits to 1..50; assigning a value
            /// outside a TrackBar's Minimum..Maximum throws ArgumentOutOfRangeException.
            /// </summary>
            private int _gain;
            public int Gain
            {
                get
                {
                    return _gain;
                }
                set
                {
                    _gain = value;
                }
            }
            
            /// <summary>
            /// Upper cutoff, applied as the range bar's RangeMaximum and only when the preset has
            /// LPF enabled; the config fallback is 337.
            /// </summary>
            private int _cutOffFreqAbove;
            public int CutOffFreqAbove
            {
                get
                {
                    return _cutOffFreqAbove;
                }
                set
                {
                    _cutOffFreqAbove = value;
                }
            }
            /// <summary>
            /// Lower cutoff, applied as RangeMinimum and only when the preset has HPF enabled; the
            /// config fallback is 152.
            /// </summary>
            private int _cutOffFreqBelow;
            public int CutOffFreqBelow
            {
                get
                {
                    return _cutOffFreqBelow;
                }
                set
                {
                    _cutOffFreqBelow = value;
                }
            }

            private bool _lpfEnabled;
            public bool LPFEnabled
            {
                get
                {
                    return _lpfEnabled;
                }
                set
                {
                    _lpfEnabled = value;
                }
            }

            private bool _hpfEnabled;
            public bool HPFEnabled
            {
                get
                {
                    return _hpfEnabled;
                }
                set
                {
                    _hpfEnabled = value;
                }
            }

            /// <summary>
            /// Holds the trackbar position, not the value the filter receives; the filter gets
            /// position / 5, so 6 becomes 1.2.
            /// </summary>
            private int _lpfBandwidth;
            public int LPFBandwidth
            {
                get
                {
                    return _lpfBandwidth;
                }
                set
                {
                    _lpfBandwidth = value;
                }
            }

            private int _hpfBandwidth;
            public int HPFBandwidth
            {
                get
                {
                    return _hpfBandwidth;
                }
                set
                {
                    _hpfBandwidth = value;
                }
            }

            /// <summary>
            /// Key in every config path of this preset and in the comma-separated
            /// "steth/FilterPresets" list. The Default preset gets a new random value on each load.
            /// </summary>
            private string _guid;

            public string Guid
            {
                get { return _guid; }
                set { _guid = value; }
            }

            /// <summary>
            /// False only for the built-in Default preset. It decides whether the Save and Delete
            /// buttons are enabled while the preset is selected.
            /// </summary>
            private bool _allowDeleteAndSave;
            public bool AllowDeleteAndSave
            {
                get
                {
                    return _allowDeleteAndSave;
                }
                set
                {
                    _allowDeleteAndSave = value;
                }
            }
        }

        /// <summary>
        /// Target of every handler; it is assigned only by the one-argument constructor.
        /// </summary>
        private SoWavFilter filters;

        public frmTweakFilters()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The filter is stored first because the handlers run from this constructor write into it.
        /// TriggerAllChanged pushes the designer defaults, then LoadConfigPresets applies the
        /// remembered preset.
        /// </summary>
        public frmTweakFilters(SoWavFilter f)
        {
            filters = f;
            InitializeComponent();
            // Subscribed here rather than in the designer code; the control exists only after
            // InitializeComponent.
            soRangeBar1.RangeChanging += soRangeBar1_RangeChanging;
            TriggerAllChanged();
            LoadConfigPresets();
        }

        /// <summary>
        /// Calls each handler directly because setting TrackBar.Value from code does not raise
        /// Scroll. Without this, values applied by a preset would never reach the filter. The range
        /// handler runs last so the cutoffs are read after the checkboxes are applied.
        /// </summary>
        private void TriggerAllChanged()
        {
            tbGain_Scroll(tbGain, new EventArgs());
            tbLPFBandwidth_Scroll(tbLPFBandwidth, new EventArgs());
            tbHPFBandwidth_Scroll(tbHPFBandwidth, new EventArgs());
            chkHPF_CheckedChanged(chkHPF, new EventArgs());
            chkLPF_CheckedChanged(chkLPF, new EventArgs());
            rbHPFFirst_CheckedChanged(rbHPFFirst, new EventArgs());
            rbLPFFirst_CheckedChanged(rbLPFFirst, new EventArgs());
            soRangeBar1_RangeChanging(soRangeBar1, new EventArgs());
        }

        /// <summary>
        /// Combo box data source; index 0 is always Default because LoadConfigPresets adds it
        /// before the stored presets.
        /// </summary>
        List<FilterPreset> filterPresets = new List<FilterPreset>();
        private void LoadConfigPresets()
        {
            // Rebuilt from scratch on every load, so objects held from an earlier call are no
            // longer in the list.
            filterPresets = new List<FilterPreset>();
            LoadDefaultConfigPreset();
            ConfigFile configFile = ConfigFile.Instance();

            // Stored as Guids each followed by a comma, e.g. "a,b,", which splits into "a", "b"
            // and a trailing "" that the empty check skips.
            string presets = configFile.GetString("steth/FilterPresets", "");
            string[] presetArray = presets.Split(',');
            foreach (string s in presetArray)
            {
                if (!string.IsNullOrEmpty(s))
                {
                    // A missing key falls back to the same values the Default preset uses.
                    FilterPreset preset = new FilterPreset();
                    preset.Guid = s;
                    preset.Name = configFile.GetString("steth/FilterPreset" + s + "/Name", "");
                    preset.OrderHPFFirst = configFile.GetBoolean("steth/FilterPreset" + s + "/OrderHPFFirst", true);
                    preset.Gain = configFile.GetInteger("steth/FilterPreset" + s + "/Gain", 6);
                    preset.CutOffFreqAbove = configFile.GetInteger("steth/FilterPreset" + s + "/CutOffFreqAbove", 337);
                    preset.CutOffFreqBelow = configFile.GetInteger("steth/FilterPreset" + s + "/CutOffFreqBelow", 152);
                    preset.LPFEnabled = configFile.GetBoolean("steth/FilterPreset" + s + "/LPFEnabled", true);
                    preset.HPFEnabled = configFile.GetBoolean("steth/FilterPreset" + s + "/HPFEnabled", true);
                    preset.LPFBandwidth = configFile.GetInteger("steth/FilterPreset" + s + "/LPFBandwidth", 6);
                    preset.HPFBandwidth = configFile.GetInteger("steth/FilterPreset" + s + "/HPFBandwidth", 20);
                    preset.AllowDeleteAndSave = true;
                    filterPresets.Add(preset);
                }
            }
            // Removing before adding leaves exactly one subscription, even though this method runs
            // again after every save.
            cbPreset.SelectionChangeCommitted -= cbPreset_SelectionChangeCommitted;
            cbPreset.SelectionChangeCommitted += cbPreset_SelectionChangeCommitted;
            BindPresetDropDown();
            // An empty value means Default, which is how the selection handler records it.
            string lastFilterPreset = configFile.GetString("steth/LastFilterPreset", "");
            if (!string.IsNullOrEmpty(lastFilterPreset))
            {
                // Selected by Guid. The handler is called directly because ComboBox raises
                // SelectionChangeCommitted only for user selections, not for SelectedItem set in
                // code.
                cbPreset.SelectedItem = filterPresets.Where(x => x.Guid == lastFilterPreset).FirstOrDefault();
                cbPreset_SelectionChangeCommitted(this, new EventArgs());

            }
            else
            {
                // Default is found by name because its Guid changes on every load.
                cbPreset.SelectedItem = filterPresets.Where(x => x.Name == "Default").FirstOrDefault();
                cbPreset_SelectionChangeCommitted(this, new EventArgs());
            }


        }

        /// <summary>
        /// Rebinds the combo box to filterPresets. With -1 nothing is reselected; otherwise the
        /// entry one before lastIndexUsed is selected and applied, so a caller passing 3 gets index
        /// 2.
        /// </summary>
        private void BindPresetDropDown(int lastIndexUsed = -1)
        {
            cbPreset.DataBindings.Clear();
            // DataSource must be null before Items.Clear, because Items cannot be modified while a
            // data source is bound.
            cbPreset.DataSource = null;
            cbPreset.Items.Clear();
            // Under Mono the list's CurrencyManager keeps the position of a deleted entry, which
            // is then out of range. A new BindingContext gives the list a fresh one.
            cbPreset.BindingContext = new BindingContext();
            cbPreset.DataSource = filterPresets;
            cbPreset.DisplayMember = "Name";

            if (lastIndexUsed > -1)
            {
                cbPreset.SelectedItem = cbPreset.Items[lastIndexUsed - 1];
                cbPreset_SelectionChangeCommitted(this, new EventArgs());
            }
        }

        /// <summary>
        /// Built-in preset whose values match the designer defaults and the config fallbacks. It is
        /// never written to config and cannot be saved over or deleted.
        /// </summary>
        private void LoadDefaultConfigPreset()
        {
            FilterPreset defaultPreset = new FilterPreset()
            {
                Guid = System.Guid.NewGuid().ToString(),
                Name = "Default",
                OrderHPFFirst = true,
                Gain = 6,
                CutOffFreqAbove = 337,
                CutOffFreqBelow = 152,
                LPFEnabled = true,
                HPFEnabled = true,
                LPFBandwidth = 6,
                HPFBandwidth = 20,
                AllowDeleteAndSave = false,
            };
            filterPresets.Add(defaultPreset);
        }

        /// <summary>
        /// Copies the selected preset into the controls, pushes them into the filter through
        /// TriggerAllChanged, then stores the choice in config. Save and Delete are enabled only
        /// for user presets.
        /// </summary>
        private void cbPreset_SelectionChangeCommitted(object sender, EventArgs e)
        {
            FilterPreset loaded = cbPreset.SelectedItem as FilterPreset;

            //Save and delete button enalbed
            if (loaded.AllowDeleteAndSave)
            {
                btnPresetDelete.Enabled = btnPresetSave.Enabled = true;
            }
            else
            {
                btnPresetDelete.Enabled = btnPresetSave.Enabled = false;
            }
            //Load values in controls
            //Gain
            tbGain.Value = loaded.Gain;
            
            //Order of filter radio button
            if (loaded.OrderHPFFirst)
            {
                rbHPFFirst.Checked = true;
            }
            else
            {
                rbLPFFirst.Checked = true;
            }

            //LPF Bandwidth
            tbLPFBandwidth.Value = loaded.LPFBandwidth;

            //HPF Bandwidth
            tbHPFBandwidth.Value = loaded.HPFBandwidth;

            //Enable Range Slider
            chkLPF.Checked = loaded.LPFEnabled;
            // Setting Checked to a different value raises CheckedChanged, which runs
            // ApplyFilterRange.
            chkHPF.Checked = loaded.HPFEnabled;

            // Only the bound of an enabled filter is moved. For an HPF-only preset with
            // CutOffFreqBelow 200, just the low mark goes to 200 and the high mark keeps its
            // current value.
            if (loaded.HPFEnabled && loaded.LPFEnabled)
            {
                soRangeBar1.RangeMinimum = loaded.CutOffFreqBelow;
                soRangeBar1.RangeMaximum = loaded.CutOffFreqAbove;
            }
            if (loaded.HPFEnabled && !loaded.LPFEnabled)
            {
                soRangeBar1.RangeMinimum = loaded.CutOffFreqBelow;
            }
            if (!loaded.HPFEnabled && loaded.LPFEnabled)
            {
                soRangeBar1.RangeMaximum = loaded.CutOffFreqAbove;
            }

            chkLPF.Checked = loaded.LPFEnabled;
            chkHPF.Checked = loaded.HPFEnabled;
            //Trigger all value change event
            TriggerAllChanged();

            //Remember last preset used
            ConfigFile configFile = ConfigFile.Instance();
            // Default is stored as "" because its Guid is regenerated on each load and would never
            // match. An empty value makes LoadConfigPresets select Default by name.
            configFile.SetString("steth/LastFilterPreset", (loaded.Name == "Default") ? "" : loaded.Guid);
            configFile.Save();
        }

        private void frmTweakFilters_Load(object sender, EventArgs e)
        {
        }


        /// <summary>
        /// Raised while the user drags a range mark, so the cutoffs reach the filter continuously.
        /// </summary>
        private void soRangeBar1_RangeChanging(object sender, EventArgs e)
        {
            ApplyFilterRange();
        }

        /// <summary>
        /// Both radio handlers write the same value. Changing either button fires both, and
        /// rbHPFFirst.Checked gives the order whichever one fired.
        /// </summary>
        private void rbLPFFirst_CheckedChanged(object sender, EventArgs e)
        {
            filters.OrderHPFFirst = rbHPFFirst.Checked;
        }

        private void rbHPFFirst_CheckedChanged(object sender, EventArgs e)
        {
            filters.OrderHPFFirst = rbHPFFirst.Checked;
        }

        private void chkHPF_CheckedChanged(object sender, EventArgs e)
        {
            ApplyFilterRange();
        }

        private void chkLPF_CheckedChanged(object sender, EventArgs e)
        {
            ApplyFilterRange();
        }

        /// <summary>
        /// Positions 1..50 map to 0.2..10.0, e.g. 20 gives 4. The label uses double division and
        /// the filter receives a float.
        /// </summary>
        private void tbLPFBandwidth_Scroll(object sender, EventArgs e)
        {
            TrackBar trackBar = (sender as TrackBar);
            lblLPFBandwidth.Text = "Bandwidth/Quality: " + (trackBar.Value / 5.0).ToString();
            filters.LPFBandWidth = trackBar.Value / 5f;
        }

        private void tbHPFBandwidth_Scroll(object sender, EventArgs e)
        {
            TrackBar trackBar = (sender as TrackBar);
            lblHPFBandwidth.Text = "Bandwidth/Quality: " + (trackBar.Value / 5.0).ToString();
            filters.HPFBandWidth = trackBar.Value / 5f;
        }

        private void soRangeBar1_Load(object sender, EventArgs e)
        {
            
        }

        /// <summary>
        /// The trackbar position is passed to the filter unchanged as the final gain.
        /// </summary>
        private void tbGain_Scroll(object sender, EventArgs e)
        {
            TrackBar trackBar = (sender as TrackBar);
            lblGain.Text = "Final Gain: " + trackBar.Value.ToString();
            filters.FinalGain = trackBar.Value;
        }

        /// <summary>
        /// The LPF checkbox drives the high mark and the HPF checkbox the low mark. The order group
        /// is enabled only when both filters are on.
        /// </summary>
        private void ApplyFilterRange()
        {
            filters.EnableHPF = chkHPF.Checked;
            filters.EnableLPF = chkLPF.Checked;
            tbHPFBandwidth.Enabled = filters.EnableHPF;
            tbLPFBandwidth.Enabled = filters.EnableLPF;
            this.groupBox4.Enabled = filters.EnableHPF && filters.EnableLPF;
            if (chkLPF.Checked && chkHPF.Checked)
            {
                soRangeBar1.ShowHighMark = true;
                soRangeBar1.ShowLowMark = true;
            }
            if (chkLPF.Checked && !chkHPF.Checked)
            {
                soRangeBar1.ShowHighMark = true;
                soRangeBar1.ShowLowMark = false;
            }
            if (!chkLPF.Checked && chkHPF.Checked)
            {
                soRangeBar1.ShowHighMark = false;
                soRangeBar1.ShowLowMark = true;
            }
            if (!chkLPF.Checked && !chkHPF.Checked)
            {
                soRangeBar1.ShowHighMark = false;
                soRangeBar1.ShowLowMark = false;
            }
            // Both cutoffs are copied even when the matching filter is disabled, so the filter
            // always holds the bar's current bounds.
            filters.CutOffFreqAbove = soRangeBar1.RangeMaximum;
            filters.CutOffFreqBelow = soRangeBar1.RangeMinimum;
        }

        /// <summary>
        /// Writes the current state under the selected preset's Guid but leaves Name unchanged.
        /// Bandwidths are saved as trackbar positions, so a reload restores the same slider
        /// positions. The reload reselects through "steth/LastFilterPreset".
        /// </summary>
        private void btnPresetSave_Click(object sender, EventArgs e)
        {
            FilterPreset loadedPreset = cbPreset.SelectedItem as FilterPreset;
            ConfigFile configFile = ConfigFile.Instance();
            configFile.SetBoolean("steth/FilterPreset" + loadedPreset.Guid + "/OrderHPFFirst", filters.OrderHPFFirst);
            configFile.SetInteger("steth/FilterPreset" + loadedPreset.Guid + "/Gain", tbGain.Value);
            configFile.SetInteger("steth/FilterPreset" + loadedPreset.Guid + "/CutOffFreqAbove", filters.CutOffFreqAbove);
            configFile.SetInteger("steth/FilterPreset" + loadedPreset.Guid + "/CutOffFreqBelow", filters.CutOffFreqBelow);
            configFile.SetBoolean("steth/FilterPreset" + loadedPreset.Guid + "/LPFEnabled", filters.EnableLPF);
            configFile.SetBoolean("steth/FilterPreset" + loadedPreset.Guid + "/HPFEnabled", filters.EnableHPF);
            configFile.SetInteger("steth/FilterPreset" + loadedPreset.Guid + "/LPFBandwidth", tbLPFBandwidth.Value);
            configFile.SetInteger("steth/FilterPreset" + loadedPreset.Guid + "/HPFBandwidth", tbHPFBandwidth.Value);
            configFile.Save();
            LoadConfigPresets();
        }

        /// <summary>
        /// Does nothing unless the name dialog returns OK. The new Guid is appended with its
        /// trailing comma and stored as LastFilterPreset, so the reload selects the new preset.
        /// </summary>
        private void btnPresetSaveNew_Click(object sender, EventArgs e)
        {
            frmNewFilterName newFilter = new frmNewFilterName();
            DialogResult newFilterRes = newFilter.ShowDialog();
            if(newFilterRes == DialogResult.OK)
            {
                string guid = System.Guid.NewGuid().ToString();
                ConfigFile configFile = ConfigFile.Instance();
                string presetGuids = configFile.GetString("steth/FilterPresets", "");
                presetGuids += guid + ",";
                configFile.SetString("steth/FilterPresets", presetGuids);
                configFile.SetString("steth/LastFilterPreset", guid);

                configFile.SetString("steth/FilterPreset" + guid + "/Name", newFilter.newName);
                configFile.SetBoolean("steth/FilterPreset" + guid + "/OrderHPFFirst", filters.OrderHPFFirst);
                configFile.SetInteger("steth/FilterPreset" + guid + "/Gain", tbGain.Value);
                configFile.SetInteger("steth/FilterPreset" + guid + "/CutOffFreqAbove", filters.CutOffFreqAbove);
                configFile.SetInteger("steth/FilterPreset" + guid + "/CutOffFreqBelow", filters.CutOffFreqBelow);
                configFile.SetBoolean("steth/FilterPreset" + guid + "/LPFEnabled", filters.EnableLPF);
                configFile.SetBoolean("steth/FilterPreset" + guid + "/HPFEnabled", filters.EnableHPF);
                configFile.SetInteger("steth/FilterPreset" + guid + "/LPFBandwidth", tbLPFBandwidth.Value);
                configFile.SetInteger("steth/FilterPreset" + guid + "/HPFBandwidth", tbHPFBandwidth.Value);
                configFile.Save();
                LoadConfigPresets();
            }
        }

        /// <summary>
        /// Removes the preset's XML node under "steth" and its Guid from the list in config. It
        /// then updates the in-memory list and rebinds without rereading config.
        /// </summary>
        private void btnPresetDelete_Click(object sender, EventArgs e)
        {
            FilterPreset loadedPreset = cbPreset.SelectedItem as FilterPreset;
            ConfigFile configFile = ConfigFile.Instance();
            System.Xml.XmlNode root = configFile.GetNode("steth");
            System.Xml.XmlNode node = configFile.GetNode("steth/FilterPreset" + loadedPreset.Guid);
            root.RemoveChild(node);
            string presetGuids = configFile.GetString("steth/FilterPresets", "");
            // Relies on the "guid," format written by the save-as-new handler; a Guid without its
            // comma would not be removed.
            presetGuids = presetGuids.Replace(loadedPreset.Guid + ",", "");
            configFile.SetString("steth/FilterPresets", presetGuids);
            configFile.Save();
            filterPresets.Remove(loadedPreset);
            BindPresetDropDown(cbPreset.SelectedIndex);
        }
    }
}
