using System.Reflection;
using Microsoft.VisualBasic.ApplicationServices;

namespace StartServer.My
{
	// The part of VB's My.MyProject that this program calls: the program's own folder.
	internal static class MyProject
	{
		internal static class Application
		{
			internal static AssemblyInfo Info
			{
				get { return new AssemblyInfo(Assembly.GetExecutingAssembly()); }
			}
		}
	}
}
