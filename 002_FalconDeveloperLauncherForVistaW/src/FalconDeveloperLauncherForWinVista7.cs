/*
 * Runs Windows Installer on an MSI package that must sit beside this executable and waits for the
 * installer to finish. If the package is missing or any step throws, it prints a message and waits
 * for Enter before exiting.
 */
using System;
using System.Diagnostics;

using System.Windows;
using System.Windows.Forms;
using System.IO;

namespace FalconDeveloperLauncherForVistaWin7
{
    class FalconDeveloperLauncherForWinVista7
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main(string[] args)
        {
            
            try
            {
                // StartupPath is the executable's folder, not the working directory, so the
                // package is found wherever the launcher is started from.
                string msiPath = Path.Combine(Application.StartupPath, "FalconDeveloper.msi");

                if (File.Exists(msiPath))
                {
                    Process p = new Process();
                    // The quotes keep a path containing spaces as one /i argument.
                    ProcessStartInfo psi = new ProcessStartInfo("msiexec.exe", "/i \"" + msiPath + "\"");
                    p.StartInfo = psi;
                    
                    p.Start();
                    Console.WriteLine("Starting...");
                    // Blocks until msiexec exits; its exit code is ignored.
                    p.WaitForExit();
                }
                else
                {
                    Console.WriteLine("FalconDeveloper.msi has to be in the same directory as this application");
                    Console.WriteLine("Press key to quit");
                    // ReadLine keeps the console open until Enter is pressed.
                    Console.ReadLine();
                }
            }
            catch (Exception e)
            {
                Console.WriteLine("An Error occured:");
                Console.WriteLine(e.ToString());
                Console.WriteLine("Press key to quit");
                Console.ReadLine();
            }
        }
    }
}
