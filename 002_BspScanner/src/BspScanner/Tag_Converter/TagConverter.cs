/*
 * Lists the likely pointers in one tag's meta and saves a copy of the meta with them rebased to a
 * new magic. The constructor stores the meta and its magic, then runs Scan, which fills listBox1
 * with one text entry per pointer. The user may delete entries. Save Meta then writes a 16-byte
 * header plus the meta, and parses each remaining entry's text back into an offset and a
 * translation to rewrite that pointer. The list text is the only record carried from scanning to
 * saving.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using projLite;

namespace BspScanner.Tag_Converter
{
    public class TagConverter : Form
    {
        public map shared;
        public meta m;
        /// <summary>
        /// orig_magic is what Scan measures values against; new_magic is set only when Save Meta is
        /// clicked.
        /// </summary>
        public int orig_magic, new_magic;
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.ListBox listBox1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox txtOrigMagic;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.TextBox txtNewMagic;
        private System.Windows.Forms.Button btnRFList;
        private System.Windows.Forms.Button btnSaveMeta;
        private System.Windows.Forms.ProgressBar progressBar1;
        public TagConverter(int TagMagic, meta me)
        {
            // InitializeComponent has to run before Scan, because Scan adds entries to listBox1.
            InitializeComponent();
            m = me;
            orig_magic = TagMagic;
            txtOrigMagic.Text = TagMagic.ToString();
            Scan();
        }
        /// <summary>
        /// Treats every 4-byte value strictly between orig_magic and orig_magic + m.Size as a
        /// pointer, except at the excluded position range and in the first four bytes, which have no
        /// count before them. For example, with orig_magic 1000 and Size 500, the value 1200 is
        /// listed as Trans 200.
        /// </summary>
        public void Scan()
        {
            BinaryReader br = new BinaryReader(m.ms);
            br.BaseStream.Position = 0;
            // The scan moves in 4-byte steps, so a stream whose length is not a multiple of 4
            // makes the last ReadInt32 throw EndOfStreamException.
            while (br.BaseStream.Position < br.BaseStream.Length)
            {
                int value = br.ReadInt32();
                // Position is already past the value here, so both range tests use the value's
                // end. The value at offset 0 ends at 4 and fails the >= 6 test.
                if (br.BaseStream.Position >= 6 && value < orig_magic + m.Size && value > orig_magic && (br.BaseStream.Position <= 0x42D60 || br.BaseStream.Position >= 0x820D4))
                {
                    // Stepping back 6 lands 2 bytes before the value, on the high half of the
                    // preceding little-endian int, which must be 0. ReadInt16 leaves Position at
                    // the value's start, which is the offset recorded, and the +4 restores the
                    // 4-byte step. Example: a value at 8..11 leaves Position 12; 12 - 6 = 6, the
                    // read covers 6..7 and stops at 8.
                    br.BaseStream.Position = br.BaseStream.Position - 6;
                    if (br.ReadInt16() == 0)
                        listBox1.Items.Add("Reflex At " + br.BaseStream.Position + " Trans " + (value - orig_magic));
                    br.BaseStream.Position = br.BaseStream.Position + 4;
                }
            }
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
            this.listBox1 = new System.Windows.Forms.ListBox();
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.txtOrigMagic = new System.Windows.Forms.TextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.txtNewMagic = new System.Windows.Forms.TextBox();
            this.btnRFList = new System.Windows.Forms.Button();
            this.btnSaveMeta = new System.Windows.Forms.Button();
            this.progressBar1 = new System.Windows.Forms.ProgressBar();
            this.SuspendLayout();
            // 
            // listBox1
            // 
            this.listBox1.FormattingEnabled = true;
            this.listBox1.Location = new System.Drawing.Point(12, 33);
            this.listBox1.Name = "listBox1";
            this.listBox1.Size = new System.Drawing.Size(322, 173);
            this.listBox1.TabIndex = 0;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(12, 9);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(59, 13);
            this.label1.TabIndex = 1;
            this.label1.Text = "Reflexives:";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(12, 220);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(77, 13);
            this.label2.TabIndex = 2;
            this.label2.Text = "Original Magic:";
            // 
            // txtOrigMagic
            // 
            this.txtOrigMagic.Enabled = false;
            this.txtOrigMagic.Location = new System.Drawing.Point(95, 217);
            this.txtOrigMagic.Name = "txtOrigMagic";
            this.txtOrigMagic.Size = new System.Drawing.Size(121, 20);
            this.txtOrigMagic.TabIndex = 3;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(12, 251);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(64, 13);
            this.label3.TabIndex = 4;
            this.label3.Text = "New Magic:";
            // 
            // txtNewMagic
            // 
            this.txtNewMagic.Location = new System.Drawing.Point(95, 248);
            this.txtNewMagic.Name = "txtNewMagic";
            this.txtNewMagic.Size = new System.Drawing.Size(121, 20);
            this.txtNewMagic.TabIndex = 5;
            // 
            // btnRFList
            // 
            this.btnRFList.Location = new System.Drawing.Point(12, 286);
            this.btnRFList.Name = "btnRFList";
            this.btnRFList.Size = new System.Drawing.Size(143, 23);
            this.btnRFList.TabIndex = 6;
            this.btnRFList.Text = "Remove From List";
            this.btnRFList.UseVisualStyleBackColor = true;
            this.btnRFList.Click += new System.EventHandler(this.btnRFList_Click);
            // 
            // btnSaveMeta
            // 
            this.btnSaveMeta.Location = new System.Drawing.Point(195, 286);
            this.btnSaveMeta.Name = "btnSaveMeta";
            this.btnSaveMeta.Size = new System.Drawing.Size(139, 23);
            this.btnSaveMeta.TabIndex = 7;
            this.btnSaveMeta.Text = "Save Meta";
            this.btnSaveMeta.UseVisualStyleBackColor = true;
            this.btnSaveMeta.Click += new System.EventHandler(this.btnSaveMeta_Click);
            // 
            // progressBar1
            // 
            this.progressBar1.Location = new System.Drawing.Point(12, 315);
            this.progressBar1.Name = "progressBar1";
            this.progressBar1.Size = new System.Drawing.Size(319, 18);
            this.progressBar1.TabIndex = 8;
            // 
            // TagConverter
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(343, 339);
            this.Controls.Add(this.progressBar1);
            this.Controls.Add(this.btnSaveMeta);
            this.Controls.Add(this.btnRFList);
            this.Controls.Add(this.txtNewMagic);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.txtOrigMagic);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.listBox1);
            this.Name = "TagConverter";
            this.Text = "TagConverter";
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        /// <summary>
        /// Drops the selected entry, so Save Meta leaves that pointer as it is.
        /// </summary>
        private void btnRFList_Click(object sender, EventArgs e)
        {
            if (listBox1.SelectedIndex != -1)
                listBox1.Items.RemoveAt(listBox1.SelectedIndex);
        }

        /// <summary>
        /// int.Parse throws FormatException on non-numeric New Magic text before the save dialog
        /// opens.
        /// </summary>
        private void btnSaveMeta_Click(object sender, EventArgs e)
        {
            // unchecked is required because 0x800AB000 is above int.MaxValue. A magic typed in New
            // Magic, in decimal as Original Magic shows it, takes its place.
            new_magic = txtNewMagic.Text == "" ? unchecked((int)0x800AB000) : int.Parse(txtNewMagic.Text);
            SaveFileDialog sfd = new SaveFileDialog();
            if (sfd.ShowDialog() == DialogResult.OK)
            {
                FileStream fs = new FileStream(sfd.FileName, FileMode.Create);
                BinaryWriter bw = new BinaryWriter(fs);
                // Everything after this is the meta shifted by 0x10 bytes, so each meta offset
                // below gets 0x10 added. The first header int becomes m.Size + 0x10; that write
                // plus the 8-byte skip puts the constant at offset 12.
                byte[] data = new byte[0x10];
                bw.Write(data);
                bw.Write(m.ms.ToArray());
                bw.BaseStream.Position = 0;
                bw.Write(m.Size+0x10);
                bw.BaseStream.Position += 8;
                bw.Write(0x73627370);
                for(int i=0;i<listBox1.Items.Count;i++)
                {
                    // Split(' ') on "Reflex At <offset> Trans <trans>" puts the offset at index 2
                    // and the translation at index 4, so changing the text Scan writes breaks this
                    // parse. With Trans 200 and new_magic M, the int at offset + 0x10 becomes M +
                    // 216.
                    string[] reflex = listBox1.Items[i].ToString().Split(' ');
                    bw.BaseStream.Position = int.Parse(reflex[2])+0x10;
                    bw.Write(int.Parse(reflex[4])+0x10+new_magic);
                    // Moves the selection to each entry as its pointer is written.
                    listBox1.SelectedIndex = i;
                }
                // Closing the BinaryWriter also closes the FileStream beneath it.
                bw.Close();
            }
        }
    }
}
