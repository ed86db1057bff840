/*
 * Stops and unregisters a Windows service whose display name is PROSCS, then exits with code 0 on
 * every path, errors included. fnServiceExist must run first because it sets the shared scPROSCS
 * controller that Main uses.
 */
using System;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.ServiceProcess;
namespace RemoveServer
{
	internal static class modRemove
	{
		private static ServiceController scPROSCS;
		/// <summary>
		/// Thirty seconds; if the service has not stopped by then, WaitForStatus throws and the
		/// catch exits without running nssm.
		/// </summary>
		private static TimeSpan WaitTime = new TimeSpan(0, 0, 30);
		[MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
		[STAThread]
		public static void Main()
		{
			try
			{
				if (fnServiceExist())
				{
					// Stop Process if Started.
					if ((scPROSCS.Status != ServiceControllerStatus.Stopped) && (scPROSCS.Status != ServiceControllerStatus.StopPending))
					{
						scPROSCS.Stop();
						scPROSCS.WaitForStatus(ServiceControllerStatus.Stopped, WaitTime);
					}
					// Remove Executable to Service
					Process.Start(My.MyProject.Application.Info.DirectoryPath + "\\nssm.exe", "remove PROSCS confirm");
				}
				// Process.Start does not wait, so this can exit before nssm finishes.
				Environment.Exit(0); // Terminate Program
			}
			catch (Exception ex)
			{
				// Error Handling.
				Environment.Exit(0); // Terminate Program
			}
		}
		[MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
		private static bool fnServiceExist()
		{
			bool withTryCatchResult = default;
			try
			{
				withTryCatchResult = false;
				ServiceController[] Services;
				Services = System.ServiceProcess.ServiceController.GetServices();
				for (int n = 0, loopTo = Services.Length - 1; n <= loopTo; n++)
				{
					// Ordinal, case-sensitive match on the display name; the first hit ends the
					// search.
					if (string.CompareOrdinal(Services[n].DisplayName, "PROSCS") == 0)
					{
						scPROSCS = new ServiceController("PROSCS");
						withTryCatchResult = true;
						break;
					}
				}
			}
			catch (Exception ex)
			{
				// Error Handling.
				Environment.Exit(0); // Terminate Program
			}
			return withTryCatchResult;
		}
	}
}
