/*
 * Deletes cached files under the Servers folder beside the executable: in each direct subfolder,
 * every top-level .tla file and any Tables.tmr. Failures are swallowed per file, so one locked
 * file doesn't stop the rest.
 */
using System;
using Microsoft.VisualBasic.FileIO;
using Microsoft.VisualBasic.CompilerServices;

namespace ClearClientCache
{
	internal static class modClearCache
	{
		[STAThread]
		public static void Main()
		{
			// A missing or unreadable Servers folder ends the run silently here.
			try
			{
				System.Collections.ObjectModel.ReadOnlyCollection<string> Dir = FileSystem.GetDirectories(new Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(System.Reflection.Assembly.GetExecutingAssembly()).DirectoryPath + @"\Servers");

				foreach (var d in Dir)
				{
					// Only files directly inside d match; nested folders aren't searched.
					System.Collections.ObjectModel.ReadOnlyCollection<string> FilesInDir = FileSystem.GetFiles(d, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.tla");
					foreach (var f in FilesInDir)
					{
						try
						{
							if (FileSystem.FileExists(f))
								FileSystem.DeleteFile(f);
						}
						catch (Exception e)
						{
						}
					}

					try
					{
						if (FileSystem.FileExists(d + @"\Tables.tmr"))
							FileSystem.DeleteFile(d + @"\Tables.tmr");
					}
					catch (Exception e)
					{
					}
				}
			}
			catch (Exception e)
			{
			}
		}
	}
}
