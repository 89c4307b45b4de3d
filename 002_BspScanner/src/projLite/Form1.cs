/*
 * Opens a map file as a map object, keeps it in Map with its path in mapLocation, and lists the
 * names of its structure BSPs in the order of Map.Bsps. Scanning, the Tag Converter and extraction
 * each go through ChosenBsp, which reads the selected BSP's bytes fresh from Map.br into a new
 * meta. A map must be open and a BSP selected before ScanIds, OpenTagConverter or ExtractBsp is
 * called; the button handlers check the selection, the public methods do not.
 */
using System;
using System.IO;
using System.Windows.Forms;
using BspScanner;
using BspScanner.Halo_2_Vista.Tags;
using BspScanner.Tag_Converter;

namespace projLite
{
    /// <summary>
    /// The main window: opens a map, lists its structure BSPs, and for the chosen one scans the tag
    /// IDs it refers to, opens the Tag Converter on its data, or extracts it with an XML of its
    /// blocks.
    /// </summary>
    public class Form1 : Form
    {
        /// <summary>Set to 1 by Program.Main when started with -unlocked.</summary>
        public static int IsUnlocked;
        public map Map;
        public string mapLocation;
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.Button btnOpenMap;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.ListBox lstBsps;
        private System.Windows.Forms.Button btnScanIds;
        private System.Windows.Forms.Button btnTagConverter;
        private System.Windows.Forms.Button btnExtract;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.ListBox lstIds;
        public Form1()
        {
            InitializeComponent();
        }
        /// <summary>
        /// Opens the map and lists its structure BSPs by name, the first one chosen.
        /// </summary>
        public void OpenMap(string location)
        {
            // Closes the reader of any map already open, so that file is not left held when
            // another is opened; on the first call Map is still null.
            if (Map != null)
                Map.br.Close();
            Map = new map(location);
            mapLocation = location;
            lstBsps.Items.Clear();
            lstIds.Items.Clear();
            // Names are added in Bsps order, so list position i stands for Map.Bsps[i], which
            // ChosenBsp relies on.
            foreach (int i in Map.Bsps)
                lstBsps.Items.Add(Map.index_items.FileName[i]);
            if (lstBsps.Items.Count > 0)
                lstBsps.SelectedIndex = 0;
        }
        /// <summary>Lists the "[class]name" of each tag the chosen BSP refers to.</summary>
        public void ScanIds()
        {
            // Each scan builds its Bsp from a newly read meta, so nothing is kept between scans.
            Bsp bsp = new Bsp(ChosenBsp(), Map);
            bsp.scanIds();
            lstIds.Items.Clear();
            lstIds.Items.AddRange(bsp.ID.ToArray());
        }
        /// <summary>Shows the Tag Converter on the chosen BSP's data.</summary>
        public TagConverter OpenTagConverter()
        {
            meta m = ChosenBsp();
            // A Bsp is built only to get its magic, which the converter takes together with the
            // raw meta.
            TagConverter converter = new TagConverter(new Bsp(m, Map).BspMagic, m);
            converter.Show();
            return converter;
        }
        /// <summary>
        /// Writes the chosen BSP's data to location, its pointers rebased on the magic that Save
        /// Meta writes by default, and its blocks described in location + ".xml".
        /// </summary>
        public void ExtractBsp(string location)
        {
            meta m = ChosenBsp();
            // The selected list text, the BSP tag's name, is passed on to Structure.
            Structure structure = new Structure(mapLocation, m.ms, new Bsp(m, Map).BspMagic, (string)lstBsps.SelectedItem);
            structure.Load_H2V_Structure();
            // unchecked is required because 0x800AB000 is above int.MaxValue.
            structure.Extract(location, unchecked((int)0x800AB000));
        }
        private meta ChosenBsp()
        {
            // Needs a selection: with SelectedIndex -1, Bsps[-1] throws
            // ArgumentOutOfRangeException.
            return new meta(Map, Map.Bsps[lstBsps.SelectedIndex]);
        }
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.btnOpenMap = new System.Windows.Forms.Button();
            this.label1 = new System.Windows.Forms.Label();
            this.lstBsps = new System.Windows.Forms.ListBox();
            this.btnScanIds = new System.Windows.Forms.Button();
            this.btnTagConverter = new System.Windows.Forms.Button();
            this.btnExtract = new System.Windows.Forms.Button();
            this.label2 = new System.Windows.Forms.Label();
            this.lstIds = new System.Windows.Forms.ListBox();
            this.SuspendLayout();
            // 
            // btnOpenMap
            // 
            this.btnOpenMap.Location = new System.Drawing.Point(12, 12);
            this.btnOpenMap.Name = "btnOpenMap";
            this.btnOpenMap.Size = new System.Drawing.Size(100, 23);
            this.btnOpenMap.TabIndex = 0;
            this.btnOpenMap.Text = "Open Map";
            this.btnOpenMap.UseVisualStyleBackColor = true;
            this.btnOpenMap.Click += new System.EventHandler(this.btnOpenMap_Click);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(12, 44);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(83, 13);
            this.label1.TabIndex = 1;
            this.label1.Text = "Structure BSPs:";
            // 
            // lstBsps
            // 
            this.lstBsps.FormattingEnabled = true;
            this.lstBsps.Location = new System.Drawing.Point(12, 60);
            this.lstBsps.Name = "lstBsps";
            this.lstBsps.Size = new System.Drawing.Size(322, 82);
            this.lstBsps.TabIndex = 2;
            // 
            // btnScanIds
            // 
            this.btnScanIds.Location = new System.Drawing.Point(12, 150);
            this.btnScanIds.Name = "btnScanIds";
            this.btnScanIds.Size = new System.Drawing.Size(100, 23);
            this.btnScanIds.TabIndex = 3;
            this.btnScanIds.Text = "Scan IDs";
            this.btnScanIds.UseVisualStyleBackColor = true;
            this.btnScanIds.Click += new System.EventHandler(this.btnScanIds_Click);
            // 
            // btnTagConverter
            // 
            this.btnTagConverter.Location = new System.Drawing.Point(123, 150);
            this.btnTagConverter.Name = "btnTagConverter";
            this.btnTagConverter.Size = new System.Drawing.Size(100, 23);
            this.btnTagConverter.TabIndex = 4;
            this.btnTagConverter.Text = "Tag Converter";
            this.btnTagConverter.UseVisualStyleBackColor = true;
            this.btnTagConverter.Click += new System.EventHandler(this.btnTagConverter_Click);
            // 
            // btnExtract
            // 
            this.btnExtract.Location = new System.Drawing.Point(234, 150);
            this.btnExtract.Name = "btnExtract";
            this.btnExtract.Size = new System.Drawing.Size(100, 23);
            this.btnExtract.TabIndex = 5;
            this.btnExtract.Text = "Extract";
            this.btnExtract.UseVisualStyleBackColor = true;
            this.btnExtract.Click += new System.EventHandler(this.btnExtract_Click);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(12, 182);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(26, 13);
            this.label2.TabIndex = 6;
            this.label2.Text = "IDs:";
            // 
            // lstIds
            // 
            this.lstIds.FormattingEnabled = true;
            this.lstIds.Location = new System.Drawing.Point(12, 198);
            this.lstIds.Name = "lstIds";
            this.lstIds.Size = new System.Drawing.Size(322, 160);
            this.lstIds.TabIndex = 7;
            // 
            // Form1
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(346, 370);
            this.Controls.Add(this.lstIds);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.btnExtract);
            this.Controls.Add(this.btnTagConverter);
            this.Controls.Add(this.btnScanIds);
            this.Controls.Add(this.lstBsps);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.btnOpenMap);
            this.Name = "Form1";
            this.Text = "BspScanner";
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        private void btnOpenMap_Click(object sender, EventArgs e)
        {
            OpenFileDialog ofd = new OpenFileDialog();
            ofd.Filter = "Halo 2 Map (*.map)|*.map|All Files (*.*)|*.*";
            // On Cancel the map already open stays loaded.
            if (ofd.ShowDialog() == DialogResult.OK)
                OpenMap(ofd.FileName);
        }

        private void btnScanIds_Click(object sender, EventArgs e)
        {
            // Guards ScanIds, which has no check of its own for a missing selection.
            if (lstBsps.SelectedIndex != -1)
                ScanIds();
        }

        private void btnTagConverter_Click(object sender, EventArgs e)
        {
            if (lstBsps.SelectedIndex != -1)
                OpenTagConverter();
        }

        private void btnExtract_Click(object sender, EventArgs e)
        {
            if (lstBsps.SelectedIndex == -1)
                return;
            SaveFileDialog sfd = new SaveFileDialog();
            // Suggests the tag name's last path part plus ".sbsp"; for "structure\test_bsp" this
            // gives "test_bsp.sbsp".
            sfd.FileName = Path.GetFileName((string)lstBsps.SelectedItem) + ".sbsp";
            if (sfd.ShowDialog() == DialogResult.OK)
                ExtractBsp(sfd.FileName);
        }
    }
}
