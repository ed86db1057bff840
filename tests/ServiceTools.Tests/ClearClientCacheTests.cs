/*
 * Builds a throwaway install folder holding one server's cache files, runs ClearClientCache.exe
 * under mono from that folder, and then checks which of the files are left.
 */
using System.Diagnostics;
using System.IO;
using System.Linq;
using Xunit;

namespace ServiceTools.Tests
{
	public class ClearClientCacheTests
	{
		// Runs ClearClientCache.exe the way it is installed: from a folder that holds Servers\.
		[Fact]
		public void DeletesTableCacheOfEveryServerAndKeepsOtherFiles()
		{
			string dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
			string server = Path.Combine(dir, "Servers", "Main");
			Directory.CreateDirectory(server);
			string exe = Path.Combine(Path.GetDirectoryName(typeof(ClearClientCacheTests).Assembly.Location), "ClearClientCache.exe");
			File.Copy(exe, Path.Combine(dir, "ClearClientCache.exe"));
			// The two .tla files and Tables.tmr are expected to be deleted, while Toolbar.txt must
			// survive.
			foreach (string f in new[] { "0.tla", "17.tla", "Tables.tmr", "Toolbar.txt" })
				File.WriteAllText(Path.Combine(server, f), "x");

			var psi = new ProcessStartInfo("mono", "\"" + Path.Combine(dir, "ClearClientCache.exe") + "\"") { UseShellExecute = false };
			psi.EnvironmentVariables["MONO_IOMAP"] = "all";
			// MONO_IOMAP=all lets mono resolve backslash paths and mismatched case in file names,
			// and the test waits up to 600000 ms (ten minutes) for the tool to exit.
			using (var p = Process.Start(psi)) p.WaitForExit(600000);

			Assert.Equal(new[] { "Toolbar.txt" }, Directory.GetFiles(server).Select(Path.GetFileName).ToArray());
			Directory.Delete(dir, true);
		}
	}
}
