/*
 * Makes sure a Windows service whose display name is PROSCS is running. If the service exists and
 * is neither running nor starting, it is started. Otherwise a helper executable in the application
 * directory installs it, the code polls for about ten seconds until it appears, and then starts
 * it. fnServiceExist answers the lookup and also sets the shared scPROSCS controller, so Main must
 * call it before using that field. Any exception ends the application.
 */
using System;
using System.Diagnostics;
using System.ServiceProcess;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace StartServer
{
	[global::Microsoft.VisualBasic.CompilerServices.StandardModule]
	internal sealed class modStart
	{
		/// <summary>
		/// Assigned only by fnServiceExist when it finds a match, and stays null until then.
		/// </summary>
		private static ServiceController scPROSCS;

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoOptimization | global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		[STAThread]
		public static void Main()
		{
			try
			{
				if (modStart.fnServiceExist())
				{
					// Skipping StartPending avoids calling Start on a service that is already
					// starting, which ServiceController rejects with an exception.
					if (modStart.scPROSCS.Status != ServiceControllerStatus.Running && modStart.scPROSCS.Status != ServiceControllerStatus.StartPending)
					{
						modStart.scPROSCS.Start();
					}
				}
				else
				{
					Process.Start(StartServer.My.MyProject.Application.Info.DirectoryPath + "\\nssm.exe", "install PROSCS \"" + StartServer.My.MyProject.Application.Info.DirectoryPath + "\\MELNEZO Server.exe\"");
					DateTime t = DateAndTime.Now;
					bool flag;
					// Polls with no delay and stops once DateDiff reports more than 9 seconds
					// since t.
					do
					{
						flag = modStart.fnServiceExist();
					}
					while (!flag && DateAndTime.DateDiff(DateInterval.Second, t, DateAndTime.Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) <= 9L);
					if (flag)
					{
						modStart.scPROSCS.Start();
					}
				}
				ProjectData.EndApp();
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.EndApp();
				ProjectData.ClearProjectError();
			}
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoOptimization | global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private static bool fnServiceExist()
		{
			bool result = false;
			try
			{
				ServiceController[] services = ServiceController.GetServices();
				checked
				{
					for (int i = 0; i < services.Length; i++)
					{
						ServiceController serviceController = services[i];
						// Binary, case-sensitive match on the display name, but the controller
						// below is built using the same string as the service name.
						if (Operators.CompareString(serviceController.DisplayName, "PROSCS", false) == 0)
						{
							modStart.scPROSCS = new ServiceController("PROSCS");
							result = true;
							return result;
						}
					}
				}
				result = false;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.EndApp();
				ProjectData.ClearProjectError();
			}
			// Stays false after an exception, because EndApp has already been called.
			return result;
		}
	}
}
