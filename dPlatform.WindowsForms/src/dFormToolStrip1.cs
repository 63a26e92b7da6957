/*
 * A user control that only hosts an empty ToolStrip of 150 by 25 pixels at its top-left corner,
 * with no behavior of its own.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace dPlatform.WindowsForms {
    public class dFormToolStrip1 : UserControl {
        private IContainer components;
        private ToolStrip toolStrip1;

        public dFormToolStrip1() {
            InitializeComponent();
        }

        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent() {
            toolStrip1 = new ToolStrip();
            SuspendLayout();

            toolStrip1.Location = new Point(0, 0);
            toolStrip1.Name = "toolStrip1";
            toolStrip1.Size = new Size(150, 25);
            toolStrip1.TabIndex = 0;
            toolStrip1.Text = "toolStrip1";

            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            Controls.Add(toolStrip1);
            Name = "dFormToolStrip1";
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
