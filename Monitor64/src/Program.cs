using System;
using System.IO;
using System.IO.Pipes;
using System.Diagnostics;

namespace Monitor64
{
    class Program
    {
        static void Main(string[] args)
        {
            if (args == null || args.Length < 2)
            {
                return;
            }
            // args[0] is the handle this helper writes to, and args[1] is the one it reads from.
            String parentHandle = args[0];
            String clientHandle = args[1];

            using (AnonymousPipeClientStream sync_client = new AnonymousPipeClientStream(PipeDirection.In, clientHandle))
            using (AnonymousPipeClientStream sync_server = new AnonymousPipeClientStream(PipeDirection.Out, parentHandle))
            {
                try
                {
                    int pid = 0;
                    String executable = "";
                    using (StreamReader sr = new StreamReader(sync_client))
                    {
                        String temp;
                        // Wait for 'sync message' from the server.
                        do
                        {
                            // Lines before SYNC are discarded.
                            temp = sr.ReadLine();
                        }
                        while (temp != null && !temp.StartsWith("SYNC"));
                        // Wait for the parent process pid.
                        while ((temp = sr.ReadLine()) != null && !temp.StartsWith("END"))
                        {
                            // Only the last number before END is kept, and a line that is not a
                            // number throws FormatException.
                            pid = int.Parse(temp);
                        }
                    }

                    // If no pid arrives, pid stays 0 and an empty path is sent.
                    if (pid > 0)
                    {
                        executable = Process.GetProcessById(pid).MainModule.FileName;
                    }

                    using (StreamWriter sw = new StreamWriter(sync_server))
                    {
                        sw.AutoFlush = true;
                        // Send a 'sync message' and wait for client to receive it.
                        sw.WriteLine("SYNC");
                        // Blocks until the parent has read the SYNC line (Mono on Unix has no such wait).
                        try { sync_server.WaitForPipeDrain(); } catch (PlatformNotSupportedException) { }
                        // Send the console client executable full name.
                        sw.WriteLine(executable);
                        sw.WriteLine("END");
                    }
                }
                catch (Exception )
                {
                    throw;
                }
            }
        }
    }
}
