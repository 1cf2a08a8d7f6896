/*
 * Makes a check box that will not stay checked. Each time it is checked, it unchecks itself, jumps
 * to a random spot on the form, and takes a random caption and colour from fixed lists.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace DRANOLOR.forms
{
    public partial class frmStupid : Form
    {
        /// <summary>
        /// Guards against re-entry: setting Checked to false raises CheckedChanged again, and that
        /// nested call sees chk true and does nothing.
        /// </summary>
        private bool chk = false;
        Random rnd = new Random();
        Random rndt = new Random();
        Random rndc = new Random();
        public frmStupid()
        {
            InitializeComponent();
        }

        private void checkBox1_CheckedChanged(object sender, EventArgs e)
        {
            if (!chk)
            {
                chk = true;
                checkBox1.Checked = false;
                // X falls in 1 to width - 151 and Y in 1 to height - 81. The 200x200 minimum form
                // size keeps both upper limits above 1.
                checkBox1.Location = new Point(rnd.Next(1, this.Size.Width - 150), rnd.Next(1, this.Size.Height - 80));
                // Next(0, 9) returns 0 to 8, so every GetText case can be picked; GetColor
                // likewise gets 0 to 7.
                checkBox1.Text = GetText(rndt.Next(0, 9));
                checkBox1.ForeColor = GetColor(rndc.Next(0, 8));
                chk = false;
            }
        }

        private string GetText(int val)
        {
            switch (val)
            {
                case 0: return "А теперь меня";
                case 1: return "И меня тоже!";
                case 2: return "И меня, меня!";
                case 3: return "И меня очень надо";
                case 4: return "И ещё меня";
                case 5: return "А меня можно?";
                case 6: return "И меня, пожалуйста";
                case 7: return "А как же я?!";
                case 8: return "Ну и меня за одно!";
            }
            return "И меня тоже!";
        }

        private Color GetColor(int val)
        {
            switch (val)
            {
                case 0: return Color.Black;
                case 1: return Color.Red;
                case 2: return Color.Orange;
                case 3: return Color.Brown;
                case 4: return Color.Green;
                case 5: return Color.DarkGray;
                case 6: return Color.Blue;
                case 7: return Color.Violet;
            }
            return Color.Black;
        }
    }
}
