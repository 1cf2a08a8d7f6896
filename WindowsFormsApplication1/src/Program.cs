/*
 * Entry point that reads the command line into the shared Data settings and opens one form.
 * Options are flag-value pairs: -s and -d carry Base64 UTF-8 server and database names, -y the
 * year, -t the timeout, -w the form number, and -a the authentication mode, with -l and -p as
 * Base64 credentials. Server and database are required. Any exception thrown inside the try block
 * is shown in one error box, after which Main returns.
 */
using System;
using System.Windows.Forms;
using System.Data;
using System.Data.SqlClient;
using System.Text;

namespace WindowsFormsApplication1
{
    static class Program
    {
        /// <summary>
        /// Главная точка входа для приложения.
        /// </summary>
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);

            try
            {
                string[] args = Environment.GetCommandLineArgs();
                int nWhichForm = 0;
                // Starts at 1 because element 0 is the program path. Each flag reads the next
                // element, so a flag given last with no value throws and ends in the outer catch.
                for (int i = 1; i < args.Length; i++)
                {
                    if (args[i] == "-s")
                    {
                        // Invalid Base64 throws FormatException here, which the outer catch
                        // reports.
                        Data.server = Encoding.UTF8.GetString(Convert.FromBase64String(args[i + 1]));
                    }

                    if (args[i] == "-d")
                    {
                        Data.dataBase = Encoding.UTF8.GetString(Convert.FromBase64String(args[i + 1]));
                    }

                    if (args[i] == "-y")
                    {
                        Data.sYearToFix = args[i + 1];
                    }

                    if (args[i] == "-t")
                    {
                        Data.timeOut = Convert.ToInt32(args[i + 1]); 
                    }

                    if (args[i] == "-w")
                    {
                        // Values too large for Int16 are retried as Int32; non-numeric text throws
                        // again from the retry and reaches the outer catch.
                        try
                        {
                            nWhichForm = Convert.ToInt16(args[i + 1]);
                        }
                        catch
                        {
                            nWhichForm = Convert.ToInt32(args[i + 1]);
                        }
                    }

                    if (args[i] == "-a")
                    {
                        if (args[i + 1] == "winauth") Data.nAuth = 1;
                        // sqlauth gives nAuth 3 only when both "-l" and "-p" appear somewhere in
                        // the joined command line; otherwise nAuth becomes 2, the fixed account.
                        // Because the whole args array is scanned, -l and -p may come before or
                        // after -a.
                        if (args[i + 1] == "sqlauth")
                        {
                            Data.nAuth = 3;
                            for (int j = 0; j < args.Length; j++)
                            {
                                string commandLine = String.Join(" ", args);
                                if (commandLine.IndexOf("-l") == -1 || commandLine.IndexOf("-p") == -1)
                                {
                                    Data.nAuth = 2;
                                    break;
                                }
                                else
                                {
                                    if (args[j] == "-l") Data.sUserLogin = Encoding.UTF8.GetString(Convert.FromBase64String(args[j + 1]));
                                    if (args[j] == "-p") Data.sUserPassw = Encoding.UTF8.GetString(Convert.FromBase64String(args[j + 1]));
                                }
                            }
                        }
                    }
                }

                // This check runs after all flags are read, so the order of options on the command
                // line does not matter.
                if (string.IsNullOrEmpty(Data.server) || string.IsNullOrEmpty(Data.dataBase))
                {
                    throw new Exception("Сервер и(или) база данных не указана. Программа будет закрыта.");
                }

                // A missing -y gets a built-in default year.
                if (Data.sYearToFix == null || Data.sYearToFix == "")
                {
                    Data.sYearToFix = "2019-2020";
                }

                // -w 1, 2 and 3 open a tool form directly. Any other value, including 0 when -w is
                // absent, opens the NagruzkaCheck menu.
                if (nWhichForm == 1)
                {
                    Application.Run(new Errors());
                }
                else if (nWhichForm == 2)
                {
                    Application.Run(new NagrOrigEvents());
                }
                else if (nWhichForm == 3)
                {
                    Application.Run(new KafPlansCheck());
                }
                else
                {
                    Application.Run(new NagruzkaCheck());
                }
            }
            catch (Exception e)
            {
                MessageBox.Show(e.Message, "Ошибка", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }
    }
}
