// Stand-in for the handheld's installer, which LorreTro starts (as TundraUpdate.exe beside itself)
// to install the update packages it has received: the .cab files in \application\tpdr\rcv\.
// Nothing is installed here: each waiting .cab is taken out of that folder (moved aside into
// \application\tpdr\rcv\done\), its name is printed, and the program exits.
using System;
using System.IO;

class TundraUpdate
{
	const string RcvDir = @"\application\tpdr\rcv\";

	static void Main()
	{
		Directory.CreateDirectory(RcvDir + @"done\");
		foreach (string cab in Directory.GetFiles(RcvDir, "*.cab"))
		{
			string aside = RcvDir + @"done\" + Path.GetFileName(cab);
			File.Delete(aside);
			File.Move(cab, aside);
			Console.WriteLine(Path.GetFileName(cab));
		}
	}
}
