/*
 * Drives StartServer.exe and RemoveServer.exe end to end under mono in a throwaway folder. A tiny
 * server compiled at test time records its process id, which lets the test confirm that the
 * service process starts, then stops, and that PROSCS leaves Services.txt.
 */
using System;
using System.CodeDom.Compiler;
using System.Diagnostics;
using System.IO;
using System.Threading;
using Microsoft.CSharp;
using Xunit;

namespace ServiceTools.Tests
{
	public class ServiceToolsTests
	{
		/// <summary>
		/// Blocks until the tool exits or ten minutes pass.
		/// </summary>
		static void Run(string dir, string exe)
		{
			var psi = new ProcessStartInfo("mono", "\"" + Path.Combine(dir, exe) + "\"") { UseShellExecute = false };
			psi.EnvironmentVariables["MONO_IOMAP"] = "all";
			using (var p = Process.Start(psi)) p.WaitForExit(600000);
		}

		static bool WaitFor(Func<bool> done)
		{
			// Polls every 100 ms at most 1200 times, about two minutes. The last check outside the
			// loop counts a condition that turns true during the final sleep.
			for (int i = 0; i < 1200 && !done(); i++) Thread.Sleep(100);
			return done();
		}

		static bool Alive(int pid)
		{
			// GetProcessById throws ArgumentException when no process has that id, which counts as
			// not alive.
			try { return !Process.GetProcessById(pid).HasExited; } catch (ArgumentException) { return false; }
		}

		// StartServer.exe and RemoveServer.exe run as installed: from a folder holding nssm.exe, the
		// service manager stand-in and a "MELNEZO Server.exe" that writes its process id and waits.
		[Fact]
		public void StartServerInstallsAndStartsTheServiceRemoveServerStopsAndRemovesIt()
		{
			string dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
			Directory.CreateDirectory(dir);
			string bin = Path.GetDirectoryName(typeof(ServiceToolsTests).Assembly.Location);
			foreach (string f in new[] { "StartServer.exe", "RemoveServer.exe", "nssm.exe", "ServiceProcess.dll" })
				File.Copy(Path.Combine(bin, f), Path.Combine(dir, f));
			using (var cs = new CSharpCodeProvider())
			{
				// The server writes server.pid by relative path, so the test finds it only if the
				// service runs with dir as its working directory. It then sleeps forever and ends
				// only when stopped or killed.
				var res = cs.CompileAssemblyFromSource(new CompilerParameters(new[] { "System.dll" }) { GenerateExecutable = true, OutputAssembly = Path.Combine(dir, "MELNEZO Server.exe") },
					"class Server { static void Main() { System.IO.File.WriteAllText(\"server.pid\", System.Diagnostics.Process.GetCurrentProcess().Id.ToString()); System.Threading.Thread.Sleep(-1); } }");
				Assert.False(res.Errors.HasErrors);
			}
			string pidFile = Path.Combine(dir, "server.pid");
			int pid = 0;
			try
			{
				Run(dir, "StartServer.exe");
				// The length check keeps int.Parse from reading the file before the id has been
				// written.
				Assert.True(WaitFor(() => File.Exists(pidFile) && File.ReadAllText(pidFile).Length > 0));
				pid = int.Parse(File.ReadAllText(pidFile));
				Assert.True(Alive(pid));

				Run(dir, "RemoveServer.exe");
				Assert.True(WaitFor(() => !Alive(pid)));
				Assert.True(WaitFor(() => !File.ReadAllText(Path.Combine(dir, "Services.txt")).Contains("PROSCS")));
			}
			finally
			{
				// Kills the server if an assertion failed before RemoveServer stopped it.
				if (pid != 0 && Alive(pid)) Process.GetProcessById(pid).Kill();
			}
			Directory.Delete(dir, true);
		}
	}
}
