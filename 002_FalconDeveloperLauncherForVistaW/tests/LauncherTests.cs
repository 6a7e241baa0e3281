/*
 * Runs a copy of the launcher executable under mono as a child process and checks its console
 * output. With the package beside the copy, it starts msiexec on it; without it, it explains where
 * the package must be.
 */
using System;
using System.Diagnostics;
using System.IO;
using Xunit;

namespace FalconDeveloperLauncherForVistaW.Tests
{
	public class LauncherTests
	{
		/// <summary>
		/// Copies the launcher into a new folder, with or without a package beside it, and runs it
		/// from another folder with the msiexec stand-in on PATH.
		/// </summary>
		static string RunLauncher(bool withMsi, out int exitCode)
		{
			// Each run gets a fresh folder, so no package left by another run lies beside the
			// copy.
			string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
			Directory.CreateDirectory(dir);
			string exe = Path.Combine(dir, "FalconDeveloperLauncherForVistaW.exe");
			File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FalconDeveloperLauncherForVistaW.exe"), exe);
			if (withMsi) File.WriteAllText(Path.Combine(dir, "FalconDeveloper.msi"), "package");
			// The stubs folder is five levels up from the test binaries' folder.
			string stubs = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs"));
			var psi = new ProcessStartInfo("mono", "\"" + exe + "\"")
			{
				WorkingDirectory = Path.GetTempPath(),
				UseShellExecute = false,
				RedirectStandardOutput = true,
				RedirectStandardInput = true,
			};
			// The stubs folder goes first on PATH, so its msiexec is found before any other.
			psi.EnvironmentVariables["PATH"] = stubs + Path.PathSeparator + Environment.GetEnvironmentVariable("PATH");
			using (var p = Process.Start(psi))
			{
				// An empty line answers any wait for Enter, and all output is read before
				// WaitForExit.
				p.StandardInput.WriteLine();
				string output = p.StandardOutput.ReadToEnd();
				p.WaitForExit();
				exitCode = p.ExitCode;
				return output;
			}
		}

		[Fact]
		public void StartsInstallerOnPackageBesideExe()
		{
			string output = RunLauncher(true, out int code);
			Assert.Contains("Starting...", output);
			Assert.Contains("msiexec stand-in: would install ", output);
			Assert.Contains("FalconDeveloper.msi", output);
			Assert.Equal(0, code);
		}

		[Fact]
		public void ExplainsWhenPackageIsMissing()
		{
			string output = RunLauncher(false, out int _);
			Assert.Contains("FalconDeveloper.msi has to be in the same directory as this application", output);
			Assert.DoesNotContain("Starting...", output);
		}
	}
}
