/*
 * Shows and saves the tool's settings in a modal dialog, backed by a key=value text file beside
 * the executable. Constructing the form creates a fresh Options in the static opts field and fills
 * it from the file. If the file is only in the local application data folder, it is first moved
 * into the startup folder. The Load event copies opts into the controls, and OK copies the
 * controls back, rewrites the whole file and closes. Because opts is static, each new OptionsForm
 * replaces the instance that other code reads through opts or GetOptions.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Text;
using System.Windows.Forms;

namespace SidTool_2
{
    public partial class OptionsForm : Form
    {
        private const string OPTIONS_FILENAME = "sidtool.ini";
        /// <summary>
        /// Requesting the folder with SpecialFolderOption.Create makes the local application data
        /// folder exist before the path is built, even if it was missing.
        /// </summary>
        private static readonly string OPTIONS_FILE_PATH_OLD = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData, Environment.SpecialFolderOption.Create), OPTIONS_FILENAME);
        private static readonly string OPTIONS_FILE_PATH = Path.Combine(System.Windows.Forms.Application.StartupPath, OPTIONS_FILENAME);

        /// <summary>
        /// Shared by all instances; each constructor call replaces it, so references taken earlier
        /// keep pointing to the previous Options.
        /// </summary>
        public static Options opts;

        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The three spinners keep the default minimum of 0 and get a maximum of 3600, so times
        /// range from 0 to 3600 seconds. Ampersands in label texts make access keys that move focus
        /// to the next control in tab order.
        /// </summary>
        private void InitializeComponent()
        {
            label1 = new System.Windows.Forms.Label();
            label2 = new System.Windows.Forms.Label();
            label5 = new System.Windows.Forms.Label();
            label6 = new System.Windows.Forms.Label();
            label7 = new System.Windows.Forms.Label();
            label8 = new System.Windows.Forms.Label();
            cfgPreferredEmu = new System.Windows.Forms.ComboBox();
            cfgSidModel = new System.Windows.Forms.ComboBox();
            cfgSidSpeed = new System.Windows.Forms.ComboBox();
            btnOK = new System.Windows.Forms.Button();
            btnCancel = new System.Windows.Forms.Button();
            cbForceSidModel = new System.Windows.Forms.CheckBox();
            cbForceSidSpeed = new System.Windows.Forms.CheckBox();
            label3 = new System.Windows.Forms.Label();
            label4 = new System.Windows.Forms.Label();
            cfgWindowStyle = new System.Windows.Forms.ComboBox();
            label9 = new System.Windows.Forms.Label();
            cbCheckUpdate = new System.Windows.Forms.ComboBox();
            label10 = new System.Windows.Forms.Label();
            updDefaultPlayTime = new System.Windows.Forms.NumericUpDown();
            updMaxPlayTimeOverride = new System.Windows.Forms.NumericUpDown();
            updSkipBelowMinPlaytime = new System.Windows.Forms.NumericUpDown();
            cbStartAtOne = new System.Windows.Forms.ComboBox();
            label11 = new System.Windows.Forms.Label();
            cbIgnoreMaxPlayTimeOverride = new System.Windows.Forms.CheckBox();
            label12 = new System.Windows.Forms.Label();
            label13 = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)updDefaultPlayTime).BeginInit();
            ((System.ComponentModel.ISupportInitialize)updMaxPlayTimeOverride).BeginInit();
            ((System.ComponentModel.ISupportInitialize)updSkipBelowMinPlaytime).BeginInit();
            SuspendLayout();
            // 
            // label1
            // 
            label1.AutoSize = true;
            label1.Location = new System.Drawing.Point(20, 42);
            label1.Name = "label1";
            label1.Size = new System.Drawing.Size(82, 13);
            label1.TabIndex = 1;
            label1.Text = "&Default playtime";
            // 
            // label2
            // 
            label2.AutoSize = true;
            label2.Location = new System.Drawing.Point(19, 67);
            label2.Name = "label2";
            label2.Size = new System.Drawing.Size(143, 13);
            label2.TabIndex = 3;
            label2.Text = "Override songlength playtime";
            // 
            // label5
            // 
            label5.AutoSize = true;
            label5.Location = new System.Drawing.Point(20, 92);
            label5.Name = "label5";
            label5.Size = new System.Drawing.Size(121, 13);
            label5.TabIndex = 6;
            label5.Text = "S&kip songs shorter than ";
            // 
            // label6
            // 
            label6.AutoSize = true;
            label6.Location = new System.Drawing.Point(20, 127);
            label6.Name = "label6";
            label6.Size = new System.Drawing.Size(114, 13);
            label6.TabIndex = 8;
            label6.Text = "Preferred SID &emulator";
            // 
            // label7
            // 
            label7.AutoSize = true;
            label7.Location = new System.Drawing.Point(19, 154);
            label7.Name = "label7";
            label7.Size = new System.Drawing.Size(102, 13);
            label7.TabIndex = 10;
            label7.Text = "Preferred SID &model";
            // 
            // label8
            // 
            label8.AutoSize = true;
            label8.Location = new System.Drawing.Point(19, 181);
            label8.Name = "label8";
            label8.Size = new System.Drawing.Size(103, 13);
            label8.TabIndex = 13;
            label8.Text = "Preferred SID &speed";
            // 
            // cfgPreferredEmu
            // 
            cfgPreferredEmu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            cfgPreferredEmu.FormattingEnabled = true;
            cfgPreferredEmu.Items.AddRange(new object[] { "sidplayfp", "sidplay2", "vsid", "vsid_legacy" });
            cfgPreferredEmu.Location = new System.Drawing.Point(176, 124);
            cfgPreferredEmu.Name = "cfgPreferredEmu";
            cfgPreferredEmu.Size = new System.Drawing.Size(121, 21);
            cfgPreferredEmu.TabIndex = 9;
            // 
            // cfgSidModel
            // 
            cfgSidModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            cfgSidModel.FormattingEnabled = true;
            cfgSidModel.Items.AddRange(new object[] { "6581", "8580" });
            cfgSidModel.Location = new System.Drawing.Point(176, 151);
            cfgSidModel.Name = "cfgSidModel";
            cfgSidModel.Size = new System.Drawing.Size(121, 21);
            cfgSidModel.TabIndex = 11;
            // 
            // cfgSidSpeed
            // 
            cfgSidSpeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            cfgSidSpeed.FormattingEnabled = true;
            cfgSidSpeed.Items.AddRange(new object[] { "PAL", "NTSC" });
            cfgSidSpeed.Location = new System.Drawing.Point(176, 178);
            cfgSidSpeed.Name = "cfgSidSpeed";
            cfgSidSpeed.Size = new System.Drawing.Size(121, 21);
            cfgSidSpeed.TabIndex = 14;
            // 
            // btnOK
            // 
            btnOK.Location = new System.Drawing.Point(298, 312);
            btnOK.Name = "btnOK";
            btnOK.Size = new System.Drawing.Size(75, 24);
            btnOK.TabIndex = 20;
            btnOK.Text = "OK";
            btnOK.UseVisualStyleBackColor = true;
            btnOK.Click += new EventHandler(BtnOK_Click);
            // 
            // btnCancel
            // 
            btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            btnCancel.Location = new System.Drawing.Point(379, 312);
            btnCancel.Name = "btnCancel";
            btnCancel.Size = new System.Drawing.Size(75, 24);
            btnCancel.TabIndex = 21;
            btnCancel.Text = "Cancel";
            btnCancel.UseVisualStyleBackColor = true;
            btnCancel.Click += new EventHandler(BtnCancel_Click);
            // 
            // cbForceSidModel
            // 
            cbForceSidModel.AutoSize = true;
            cbForceSidModel.Location = new System.Drawing.Point(316, 156);
            cbForceSidModel.Name = "cbForceSidModel";
            cbForceSidModel.Size = new System.Drawing.Size(84, 17);
            cbForceSidModel.TabIndex = 12;
            cbForceSidModel.Text = "&Force model";
            cbForceSidModel.UseVisualStyleBackColor = true;
            // 
            // cbForceSidSpeed
            // 
            cbForceSidSpeed.AutoSize = true;
            cbForceSidSpeed.Location = new System.Drawing.Point(316, 181);
            cbForceSidSpeed.Name = "cbForceSidSpeed";
            cbForceSidSpeed.Size = new System.Drawing.Size(85, 17);
            cbForceSidSpeed.TabIndex = 15;
            cbForceSidSpeed.Text = "F&orce speed";
            cbForceSidSpeed.UseVisualStyleBackColor = true;
            // 
            // label3
            // 
            label3.AutoSize = true;
            label3.Location = new System.Drawing.Point(286, 64);
            label3.Name = "label3";
            label3.Size = new System.Drawing.Size(61, 13);
            label3.TabIndex = 5;
            label3.Text = "0 to disable";
            // 
            // label4
            // 
            label4.AutoSize = true;
            label4.Location = new System.Drawing.Point(174, 13);
            label4.Name = "label4";
            label4.Size = new System.Drawing.Size(141, 13);
            label4.TabIndex = 0;
            label4.Text = "All times entered as seconds";
            // 
            // cfgWindowStyle
            // 
            cfgWindowStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            cfgWindowStyle.FormattingEnabled = true;
            cfgWindowStyle.Items.AddRange(new object[] { "Hidden", "Minimized", "Normal" });
            cfgWindowStyle.Location = new System.Drawing.Point(176, 205);
            cfgWindowStyle.Name = "cfgWindowStyle";
            cfgWindowStyle.Size = new System.Drawing.Size(121, 21);
            cfgWindowStyle.TabIndex = 17;
            // 
            // label9
            // 
            label9.AutoSize = true;
            label9.Location = new System.Drawing.Point(19, 208);
            label9.Name = "label9";
            label9.Size = new System.Drawing.Size(77, 13);
            label9.TabIndex = 16;
            label9.Text = "S&tart emulators";
            // 
            // cbCheckUpdate
            // 
            cbCheckUpdate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            cbCheckUpdate.FormattingEnabled = true;
            cbCheckUpdate.Items.AddRange(new object[] { "Yes", "No" });
            cbCheckUpdate.Location = new System.Drawing.Point(176, 232);
            cbCheckUpdate.Name = "cbCheckUpdate";
            cbCheckUpdate.Size = new System.Drawing.Size(121, 21);
            cbCheckUpdate.TabIndex = 19;
            // 
            // label10
            // 
            label10.AutoSize = true;
            label10.Location = new System.Drawing.Point(19, 235);
            label10.Name = "label10";
            label10.Size = new System.Drawing.Size(94, 13);
            label10.TabIndex = 18;
            label10.Text = "Check for &updates";
            // 
            // updDefaultPlayTime
            // 
            updDefaultPlayTime.Location = new System.Drawing.Point(176, 40);
            updDefaultPlayTime.Maximum = new decimal(new int[] { 3600, 0, 0, 0 });
            updDefaultPlayTime.Name = "updDefaultPlayTime";
            updDefaultPlayTime.Size = new System.Drawing.Size(104, 20);
            updDefaultPlayTime.TabIndex = 2;
            updDefaultPlayTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // updMaxPlayTimeOverride
            // 
            updMaxPlayTimeOverride.Location = new System.Drawing.Point(176, 64);
            updMaxPlayTimeOverride.Maximum = new decimal(new int[] { 3600, 0, 0, 0 });
            updMaxPlayTimeOverride.Name = "updMaxPlayTimeOverride";
            updMaxPlayTimeOverride.Size = new System.Drawing.Size(104, 20);
            updMaxPlayTimeOverride.TabIndex = 4;
            updMaxPlayTimeOverride.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // updSkipBelowMinPlaytime
            // 
            updSkipBelowMinPlaytime.Location = new System.Drawing.Point(176, 88);
            updSkipBelowMinPlaytime.Maximum = new decimal(new int[] { 3600, 0, 0, 0 });
            updSkipBelowMinPlaytime.Name = "updSkipBelowMinPlaytime";
            updSkipBelowMinPlaytime.Size = new System.Drawing.Size(104, 20);
            updSkipBelowMinPlaytime.TabIndex = 7;
            updSkipBelowMinPlaytime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // cbStartAtOne
            // 
            cbStartAtOne.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            cbStartAtOne.FormattingEnabled = true;
            cbStartAtOne.Items.AddRange(new object[] { "Yes", "No" });
            cbStartAtOne.Location = new System.Drawing.Point(176, 259);
            cbStartAtOne.Name = "cbStartAtOne";
            cbStartAtOne.Size = new System.Drawing.Size(121, 21);
            cbStartAtOne.TabIndex = 23;
            // 
            // label11
            // 
            label11.AutoSize = true;
            label11.Location = new System.Drawing.Point(19, 262);
            label11.Name = "label11";
            label11.Size = new System.Drawing.Size(134, 13);
            label11.TabIndex = 22;
            label11.Text = "Always start at su&bsong #1";
            // 
            // cbIgnoreMaxPlayTimeOverride
            // 
            cbIgnoreMaxPlayTimeOverride.AutoSize = true;
            cbIgnoreMaxPlayTimeOverride.Location = new System.Drawing.Point(353, 63);
            cbIgnoreMaxPlayTimeOverride.Name = "cbIgnoreMaxPlayTimeOverride";
            cbIgnoreMaxPlayTimeOverride.Size = new System.Drawing.Size(106, 17);
            cbIgnoreMaxPlayTimeOverride.TabIndex = 24;
            cbIgnoreMaxPlayTimeOverride.Text = "Ignore on Playlist";
            cbIgnoreMaxPlayTimeOverride.UseVisualStyleBackColor = true;
            // 
            // label12
            // 
            label12.AutoSize = true;
            label12.Location = new System.Drawing.Point(289, 42);
            label12.Margin = new System.Windows.Forms.Padding(2, 0, 2, 0);
            label12.Name = "label12";
            label12.Size = new System.Drawing.Size(161, 13);
            label12.TabIndex = 25;
            label12.Text = "(When no songlenth entry exists)";
            // 
            // label13
            // 
            label13.AutoSize = true;
            label13.Location = new System.Drawing.Point(313, 127);
            label13.Margin = new System.Windows.Forms.Padding(2, 0, 2, 0);
            label13.Name = "label13";
            label13.Size = new System.Drawing.Size(113, 13);
            label13.TabIndex = 26;
            label13.Text = "(vsid_legacy is < V3.3)";
            // 
            // OptionsForm
            // 
            AcceptButton = btnOK;
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            CancelButton = btnCancel;
            ClientSize = new System.Drawing.Size(466, 348);
            Controls.Add(label13);
            Controls.Add(label12);
            Controls.Add(cbIgnoreMaxPlayTimeOverride);
            Controls.Add(cbStartAtOne);
            Controls.Add(label11);
            Controls.Add(updSkipBelowMinPlaytime);
            Controls.Add(updMaxPlayTimeOverride);
            Controls.Add(updDefaultPlayTime);
            Controls.Add(cbCheckUpdate);
            Controls.Add(label10);
            Controls.Add(cfgWindowStyle);
            Controls.Add(label9);
            Controls.Add(label4);
            Controls.Add(label3);
            Controls.Add(cbForceSidSpeed);
            Controls.Add(cbForceSidModel);
            Controls.Add(btnCancel);
            Controls.Add(btnOK);
            Controls.Add(cfgSidSpeed);
            Controls.Add(cfgSidModel);
            Controls.Add(cfgPreferredEmu);
            Controls.Add(label8);
            Controls.Add(label7);
            Controls.Add(label6);
            Controls.Add(label5);
            Controls.Add(label2);
            Controls.Add(label1);
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "OptionsForm";
            ShowIcon = false;
            ShowInTaskbar = false;
            StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            Text = "SidTool Options";
            Load += new EventHandler(SidToolOptions_Load);
            ((System.ComponentModel.ISupportInitialize)updDefaultPlayTime).EndInit();
            ((System.ComponentModel.ISupportInitialize)updMaxPlayTimeOverride).EndInit();
            ((System.ComponentModel.ISupportInitialize)updSkipBelowMinPlaytime).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }

        public OptionsForm()
        {
            InitializeComponent();

            opts = new Options();

            // A load failure is shown but not rethrown, so the dialog still opens with whatever
            // opts held when parsing stopped.
            try
            {
                LoadConfig();
            }
            catch (Exception ex)
            {
                UiTools.ShowErrorBox(this, "Failed to load existing options.\n\n" + ex.Message);
            }
        }

        private void LoadConfig()
        {
            bool optionsFileExists = File.Exists(OPTIONS_FILE_PATH);
            // The move happens only when the startup-folder file is missing, so a file already
            // there always wins and the old one is left in place.
            if (File.Exists(OPTIONS_FILE_PATH_OLD) && !optionsFileExists)
            {
                File.Move(OPTIONS_FILE_PATH_OLD, OPTIONS_FILE_PATH);
                optionsFileExists = true;
            }
            if (optionsFileExists)
            {
                // Byte order mark detection lets this read back the UTF-8 file with its preamble
                // that SaveConfig writes through Encoding.UTF8.
                using (StreamReader reader = new StreamReader(OPTIONS_FILE_PATH, true))
                {
                    while (!reader.EndOfStream)
                    {
                        string line = reader.ReadLine();
                        // Splits at the first '=', so values may contain '=': "a=b=c" gives key
                        // "a" and value "b=c". Lines without '=', or with nothing after it such as
                        // "a=", are skipped. Key and value are passed on untrimmed.
                        int eloc = line.IndexOf('=');
                        if (eloc != -1 && eloc < line.Length - 1)
                        {
                            string key = line.Substring(0, eloc);
                            string value = line.Substring(eloc + 1);
                            opts.SetNamedOption(key, value);
                        }
                    }
                    reader.Close();
                }
            }
        }

        public Options GetOptions()
        {
            return opts;
        }

        /// <summary>
        /// Runs when the form is shown, after the constructor has filled opts. Assigning a spinner
        /// Value outside its 0 to 3600 range throws, so loaded times must lie within it.
        /// </summary>
        private void SidToolOptions_Load(object sender, EventArgs e)
        {
            updDefaultPlayTime.Value = opts.DefaultPlayTime;
            updMaxPlayTimeOverride.Value = opts.MaxPlayTimeOverride;
            updSkipBelowMinPlaytime.Value = opts.SkipBelowMinPlaytime;
            cbIgnoreMaxPlayTimeOverride.Checked = opts.IgnoreMaxPlayTimeOverride;
            cfgPreferredEmu.Text = opts.PreferredEmu;
            cbForceSidModel.Checked = opts.ForceSidModel;
            cfgSidSpeed.Text = opts.SidSpeed;
            cfgWindowStyle.Text = opts.WindowStyle;
            cbForceSidSpeed.Checked = opts.ForceSidSpeed;
            cbCheckUpdate.Text = opts.CheckUpdate ? "Yes" : "No";
            cbStartAtOne.Text = opts.StartAtOne ? "Yes" : "No";
            cfgSidModel.Text = opts.SidModel;
        }

        private void BtnOK_Click(object sender, EventArgs e)
        {
            opts.DefaultPlayTime = (int)updDefaultPlayTime.Value;
            opts.MaxPlayTimeOverride = (int)updMaxPlayTimeOverride.Value;
            opts.SkipBelowMinPlaytime = (int)updSkipBelowMinPlaytime.Value;
            opts.IgnoreMaxPlayTimeOverride = cbIgnoreMaxPlayTimeOverride.Checked;
            opts.PreferredEmu = cfgPreferredEmu.Text;
            opts.SidModel = cfgSidModel.Text;
            opts.ForceSidModel = cbForceSidModel.Checked;
            opts.SidSpeed = cfgSidSpeed.Text;
            opts.ForceSidSpeed = cbForceSidSpeed.Checked;
            opts.WindowStyle = cfgWindowStyle.Text;
            // Any combo text other than exactly "Yes" is stored as false.
            opts.CheckUpdate = cbCheckUpdate.Text == "Yes";
            opts.StartAtOne = cbStartAtOne.Text == "Yes";

            // Closes even if saving failed, because SaveConfig reports errors itself; opts already
            // holds the new values either way.
            SaveConfig(opts);
            this.Close();
        }

        private void BtnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        /// <summary>
        /// Overwrites the whole file with one line per entry from BuildLinesForConfigFile.
        /// Exceptions are shown to the user instead of propagating to the caller.
        /// </summary>
        public void SaveConfig(Options options)
        {
            try
            {
                using (StreamWriter writer = new StreamWriter(OPTIONS_FILE_PATH, false, Encoding.UTF8))
                {
                    foreach (string line in options.BuildLinesForConfigFile())
                    {
                        writer.WriteLine(line);
                    }
                    writer.Close();
                }
            }
            catch (Exception ex)
            {
                UiTools.ShowErrorBox(this, ex.Message);
            }
        }

        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Label label8;
        public System.Windows.Forms.ComboBox cfgPreferredEmu;
        public ComboBox cfgSidModel;
        public ComboBox cfgSidSpeed;
        private Button btnOK;
        private Button btnCancel;
        private CheckBox cbForceSidModel;
        private CheckBox cbForceSidSpeed;
        private Label label3;
        private Label label4;
        public ComboBox cfgWindowStyle;
        private Label label9;
        public ComboBox cbCheckUpdate;
        private Label label10;
        private NumericUpDown updDefaultPlayTime;
        private NumericUpDown updMaxPlayTimeOverride;
        private NumericUpDown updSkipBelowMinPlaytime;
        public ComboBox cbStartAtOne;
        private Label label11;
        private CheckBox cbIgnoreMaxPlayTimeOverride;
        private Label label12;
        private Label label13;
    }
}
