/*
 * Shows a modal list of the offered domains and returns the one the user confirms. Display fills
 * the list box from the sequence, preselects the first entry and casts the selected item back to
 * IDomain only when ShowDialog reports OK. The OK and Cancel buttons set DialogResult themselves,
 * so the form needs no click handlers, and the using block disposes it after the choice is read.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using SAM;

namespace dPlatform.WindowsForms
{
    /// <summary>
    /// Choice of the configuration domain, shown by dAppGUI's domain resolver.
    /// </summary>
    internal class FormDomain : Form
    {
        // controls
        private IContainer components;
        private Label label1;
        private ListBox listBoxDomain;
        private Button okButton;
        private Button cancelButton;
        // ---------------------------------------------------------------------
        // Constructor
        // ---------------------------------------------------------------------
        private FormDomain()
        {
            InitializeComponent();
        }
        // ---------------------------------------------------------------------
        // Display
        // ---------------------------------------------------------------------
        public static ConfigurationLoader.IDomain Display(IEnumerable<ConfigurationLoader.IDomain> domains)
        {
            // Returns the selected domain, or null on Cancel, on close or with nothing selected.
            using (var _this = new FormDomain())
            {
                // Each domain object is added as it is. The list shows its Name property
                // (DisplayMember), and SelectedItem later gives back that same object for the
                // cast.
                foreach (var domain in domains)
                    _this.listBoxDomain.Items.Add(domain);
                // Preselecting index 0 lets Enter, through AcceptButton, confirm the first domain
                // at once. Without it, OK would give null until the user clicks an entry.
                if (_this.listBoxDomain.Items.Count > 0)
                    _this.listBoxDomain.SelectedIndex = 0;
                if (_this.ShowDialog() != DialogResult.OK)
                    return null;
                return (ConfigurationLoader.IDomain)_this.listBoxDomain.SelectedItem;
            }
        }
        // ---------------------------------------------------------------------
        // Designer
        // ---------------------------------------------------------------------
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        private void InitializeComponent()
        {
            label1 = new Label();
            listBoxDomain = new ListBox();
            okButton = new Button();
            cancelButton = new Button();
            SuspendLayout();
            // label1
            label1.Location = new Point(24, 16);
            label1.Name = "label1";
            label1.Size = new Size(344, 24);
            label1.Text = "Bitte wählen Sie die Domäne:";
            // listBoxDomain
            listBoxDomain.DisplayMember = "Name";
            listBoxDomain.Location = new Point(24, 48);
            listBoxDomain.Name = "listBoxDomain";
            listBoxDomain.Size = new Size(344, 130);
            listBoxDomain.TabIndex = 0;
            // okButton
            okButton.DialogResult = DialogResult.OK;
            okButton.Location = new Point(248, 192);
            okButton.Name = "okButton";
            okButton.Size = new Size(120, 32);
            okButton.TabIndex = 1;
            okButton.Text = "OK";
            // cancelButton
            cancelButton.DialogResult = DialogResult.Cancel;
            cancelButton.Location = new Point(112, 192);
            cancelButton.Name = "cancelButton";
            cancelButton.Size = new Size(120, 32);
            cancelButton.TabIndex = 2;
            cancelButton.Text = "Abbrechen";
            // FormDomain
            AcceptButton = okButton;
            CancelButton = cancelButton;
            AutoScaleMode = AutoScaleMode.None;
            ClientSize = new Size(392, 240);
            Controls.Add(label1);
            Controls.Add(listBoxDomain);
            Controls.Add(okButton);
            Controls.Add(cancelButton);
            Font = new Font("Tahoma", 11.25F, FontStyle.Bold);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "FormDomain";
            ShowIcon = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterScreen;
            Text = "Domäne";
            ResumeLayout(false);
        }
    }
}
