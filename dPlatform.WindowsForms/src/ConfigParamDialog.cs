/*
 * Dialog listing name and value of each configuration parameter in a two-column list;
 * ShowDialog(owner, config) fills the list afresh and then runs the form modally.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using SyviRen;

namespace dPlatform.WindowsForms
{
    /// <summary>
    /// Lists the parameters of a configuration (name, value). A configuration that is null
    /// (offline start) gives an empty list.
    /// </summary>
    public class ConfigParamDialog : Form
    {
        // controls
        private IContainer components;
        private ListView listViewParams;
        private ColumnHeader columnName;
        private ColumnHeader columnValue;
        private Button closeButton;
        // ---------------------------------------------------------------------
        // Constructor
        // ---------------------------------------------------------------------
        public ConfigParamDialog()
        {
            InitializeComponent();
        }
        // ---------------------------------------------------------------------
        // Display
        // ---------------------------------------------------------------------
        public DialogResult ShowDialog(IWin32Window owner, ConfigurationService config)
        {
            // Clearing first keeps rows from an earlier call out of the list when the same dialog
            // instance is shown again.
            listViewParams.Items.Clear();
            if (config != null)
            {
                // Rows appear in the order GetParameters yields them, since the list's Sorting is
                // None.
                foreach (IConfigurationParameter p in config.GetParameters())
                    listViewParams.Items.Add(new ListViewItem(new string[] { p.Name, p.Value }));
            }
            // The base ShowDialog blocks until the form closes and returns its DialogResult;
            // closing through the button sets no result, so it comes back as Cancel.
            return ShowDialog(owner);
        }
        // ---------------------------------------------------------------------
        // Ereignisse
        // ---------------------------------------------------------------------
        private void closeButton_Click(object sender, EventArgs e)
        {
            Close();
        }
        // ---------------------------------------------------------------------
        // Designer
        // ---------------------------------------------------------------------
        protected override void Dispose(bool disposing)
        {
            // Only components is disposed here; the child controls are disposed by base.Dispose
            // through the Controls collection.
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        private void InitializeComponent()
        {
            listViewParams = new ListView();
            columnName = new ColumnHeader();
            columnValue = new ColumnHeader();
            closeButton = new Button();
            SuspendLayout();
            // listViewParams
            listViewParams.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            listViewParams.Columns.AddRange(new ColumnHeader[] { columnName, columnValue });
            listViewParams.FullRowSelect = true;
            listViewParams.Location = new Point(12, 12);
            listViewParams.Name = "listViewParams";
            listViewParams.Size = new Size(616, 376);
            listViewParams.Sorting = SortOrder.None;
            listViewParams.TabIndex = 0;
            listViewParams.View = View.Details;
            // columnName
            columnName.Text = "Name";
            columnName.Width = 260;
            // columnValue
            columnValue.Text = "Wert";
            columnValue.Width = 340;
            // closeButton
            closeButton.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            closeButton.Location = new Point(508, 400);
            closeButton.Name = "closeButton";
            closeButton.Size = new Size(120, 32);
            closeButton.TabIndex = 1;
            closeButton.Text = "Schließen";
            closeButton.Click += new EventHandler(closeButton_Click);
            // ConfigParamDialog
            AcceptButton = closeButton;
            AutoScaleMode = AutoScaleMode.None;
            ClientSize = new Size(640, 444);
            Controls.Add(listViewParams);
            Controls.Add(closeButton);
            Font = new Font("Tahoma", 9F);
            MinimizeBox = false;
            Name = "ConfigParamDialog";
            ShowIcon = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "Globale Konfiguration";
            ResumeLayout(false);
        }
    }
}
