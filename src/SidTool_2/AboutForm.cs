/*
 * Shows a fixed-size about dialog whose text comes from the form's resources, with the version
 * string passed to the constructor put in its place. Links in the text go to
 * UiTools.TryStartProcess, and the single button closes the dialog.
 */
using System;
using System.Windows.Forms;

namespace SidTool_2
{
    public class AboutForm : Form
    {
        private System.ComponentModel.IContainer components = null;
        private RichTextBox richTextBox1;
        private Button btnOk;

        public AboutForm(String versionDisplay)
        {
            InitializeComponent();
            // Must follow InitializeComponent, which loads the resource text that holds the
            // <version> placeholder.
            this.richTextBox1.Text = this.richTextBox1.Text.Replace("<version>", versionDisplay);
            // Center all text
            this.richTextBox1.SelectAll();
            this.richTextBox1.SelectionAlignment = HorizontalAlignment.Center;
            this.richTextBox1.DeselectAll();
        }

        private void RichTextBox1_LinkClicked(object sender, LinkClickedEventArgs e)
        {
            UiTools.TryStartProcess(e.LinkText);
        }

        private void BtnOk_Click(object sender, EventArgs e)
        {
            this.Close();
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AboutForm));
            this.richTextBox1 = new RichTextBox();
            this.btnOk = new Button();
            this.SuspendLayout();
            // 
            // richTextBox1
            // 
            this.richTextBox1.BackColor = System.Drawing.SystemColors.Control;
            this.richTextBox1.BorderStyle = BorderStyle.None;
            this.richTextBox1.Cursor = Cursors.Arrow;
            this.richTextBox1.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.richTextBox1.Location = new System.Drawing.Point(21, 21);
            this.richTextBox1.Name = "richTextBox1";
            this.richTextBox1.ReadOnly = true;
            this.richTextBox1.Size = new System.Drawing.Size(464, 427);
            this.richTextBox1.TabIndex = 1;
            this.richTextBox1.Text = resources.GetString("richTextBox1.Text");
            this.richTextBox1.LinkClicked += new LinkClickedEventHandler(this.RichTextBox1_LinkClicked);
            // 
            // btnOk
            // 
            this.btnOk.DialogResult = DialogResult.Cancel;
            this.btnOk.Location = new System.Drawing.Point(384, 456);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(104, 32);
            this.btnOk.TabIndex = 0;
            this.btnOk.Text = "I agree";
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new EventHandler(this.BtnOk_Click);
            // 
            // AboutForm
            // 
            this.AcceptButton = this.btnOk;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.CancelButton = this.btnOk;
            this.ClientSize = new System.Drawing.Size(502, 500);
            this.Controls.Add(this.btnOk);
            this.Controls.Add(this.richTextBox1);
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "AboutForm";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = FormStartPosition.CenterParent;
            this.Text = "About SidTool";
            this.TopMost = true;
            this.ResumeLayout(false);
        }
    }
}
