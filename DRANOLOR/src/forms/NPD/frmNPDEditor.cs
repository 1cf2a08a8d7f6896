/*
 * Hosts one ucNPD control filling the whole window and loads it once, passing on the offline and
 * read-only flags.
 */
namespace DRANOLOR.forms.NPD
{
    using System.ComponentModel;
    using System.Windows.Forms;

    public class frmNPDEditor : Form
    {
        private IContainer components = null;
        private DRANOLOR.ucontrols.GYP.ucNPD ucNPD1;

        public frmNPDEditor(bool offline, bool ReadOnly)
        {
            this.InitializeComponent();
            // Must follow InitializeComponent, which creates ucNPD1.
            this.ucNPD1.FillData(offline, ReadOnly);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.ucNPD1 = new DRANOLOR.ucontrols.GYP.ucNPD();
            base.SuspendLayout();
            this.ucNPD1.Dock = DockStyle.Fill;
            this.ucNPD1.Location = new System.Drawing.Point(0, 0);
            this.ucNPD1.Name = "ucNPD1";
            this.ucNPD1.Size = new System.Drawing.Size(0x3f4, 0x1ef);
            this.ucNPD1.TabIndex = 0;
            base.AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
            base.AutoScaleMode = AutoScaleMode.Font;
            base.ClientSize = new System.Drawing.Size(0x3f4, 0x1ef);
            base.Controls.Add(this.ucNPD1);
            base.Name = "frmNPDEditor";
            this.Text = "Редактор нерабочих праздничных дней";
            base.ResumeLayout(false);
        }
    }
}
