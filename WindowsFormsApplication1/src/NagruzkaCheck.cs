/*
 * Start menu form that opens one of three tool windows or the user guide. The constructor
 * pre-checks one radio button, and buttonGo_Click shows the form for the checked option without
 * closing this one. buttonInfo_Click locates the guide document and hands it to OpenDoc, which
 * also handles Unix.
 */
using System;
using System.Windows.Forms;

namespace WindowsFormsApplication1
{
    public partial class NagruzkaCheck : Form
    {
        public NagruzkaCheck()
        {
            InitializeComponent();
            // Preselects an option so that a click on buttonGo opens a form right away.
            radioNagrActions.Checked = true;
        }

        /// <summary>
        /// Each click creates a new non-modal window, so repeated clicks open several copies.
        /// </summary>
        private void buttonGo_Click(object sender, EventArgs e)
        {
            if (radioAnalysis.Checked)
            {
                Errors errors = new Errors();
                errors.Show();
            }
            else if (radioNagrActions.Checked)
            {
                NagrOrigEvents nagrOrigEvents = new NagrOrigEvents();
                nagrOrigEvents.Show();
            }
            else if (radioCheckPlans.Checked)
            {
                KafPlansCheck kafPlansCheck = new KafPlansCheck();
                kafPlansCheck.Show();
            }
            else
            {
                MessageBox.Show("Выберите один из вариантов.", "Внимание!");
            }
        }

        /// <summary>
        /// Tries the install path stored in the registry first; any exception there, such as
        /// OpenSubKey returning null for a missing key, falls back to the program's own folder.
        /// </summary>
        private void buttonInfo_Click(object sender, EventArgs e)
        {
            try
            {
                System.Diagnostics.Process myProc = new System.Diagnostics.Process();
                string InstPath = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(@"SOFTWARE\WOW6432Node\DORVONOR Laboratory\Setup\", true).GetValue("InstallPath").ToString();
                // Adds a trailing backslash when it is missing, so a folder path without one still
                // gets a separator before Doc\ is added.
                if (InstPath.LastIndexOf(@"\") != InstPath.Length - 1)
                {
                    InstPath += "\\";
                }
                myProc.StartInfo.FileName = InstPath + @"Doc\ПроверкаНагрузки.docx";
                OpenDoc(myProc);
            }
            catch (Exception)
            {
                try
                {
                    System.Diagnostics.Process myProc = new System.Diagnostics.Process();
                    // The folder of the exe (under Mono the process's main module is mono itself); the
                    // check below adds the separator.
                    string logDir = Application.StartupPath;
                    if (logDir.LastIndexOf(@"\") != logDir.Length - 1)
                    {
                        logDir += "\\";
                    }
                    myProc.StartInfo.FileName = logDir + @"Doc\ПроверкаНагрузки.docx";
                    OpenDoc(myProc);
                }
                catch (Exception f)
                {
                    // An error is shown only when the fallback fails as well.
                    MessageBox.Show(f.Message, "Ошибка", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                }
            }
        }

        /// <summary>
        /// Starts the document. Mono's shell execute does not start xdg-open, so on Unix the
        /// document is handed to it as a file path.
        /// </summary>
        internal static void OpenDoc(System.Diagnostics.Process proc)
        {
            if (Environment.OSVersion.Platform == PlatformID.Unix)
            {
                // Backslashes become forward slashes and the path is quoted, so a path with spaces
                // reaches xdg-open as one argument.
                proc.StartInfo = new System.Diagnostics.ProcessStartInfo("xdg-open", "\"" + proc.StartInfo.FileName.Replace('\\', '/') + "\"") { UseShellExecute = false };
            }
            proc.Start();
        }
    }
}
