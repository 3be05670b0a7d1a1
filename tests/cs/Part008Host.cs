/*
 * Starts the service script in its own process group on a free loopback port, and waits until the
 * service answers a WSDL request. Dispose stops the whole group. The service tests share one
 * instance as a class fixture.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;

/// <summary>
/// Serves part 008 for the tests as the README does (008_PelveraSPListMServices/serve.sh) on a
/// free loopback port, and stops it (its process group) afterwards.
/// </summary>
public sealed class Part008Host : IDisposable
{
    public readonly string SiteUrl;
    private readonly Process server;

    public Part008Host()
    {
        // Binding to port 0 lets the system pick a free port. The listener is stopped so the
        // server can take that port.
        TcpListener probe = new TcpListener(IPAddress.Loopback, 0);
        probe.Start();
        int port = ((IPEndPoint)probe.LocalEndpoint).Port;
        probe.Stop();
        SiteUrl = "http://127.0.0.1:" + port;
        string script = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../008_PelveraSPListMServices/serve.sh"));
        // setsid gives the script its own process group, which Dispose signals through the started
        // process's id.
        ProcessStartInfo start = new ProcessStartInfo("setsid", "bash \"" + script + "\" " + port);
        start.UseShellExecute = false;
        start.RedirectStandardOutput = true;
        start.RedirectStandardError = true;
        server = Process.Start(start);
        // Both redirected streams are read and discarded so their pipes can't fill up and stall
        // the server.
        server.OutputDataReceived += delegate { };
        server.ErrorDataReceived += delegate { };
        server.BeginOutputReadLine();
        server.BeginErrorReadLine();
        // Polls every half second for up to 90 seconds. A WebException is rethrown once that time
        // is up or the server has exited.
        for (DateTime until = DateTime.Now.AddSeconds(90); ; Thread.Sleep(500))
        {
            try
            {
                using (new WebClient().OpenRead(ServiceUrl + "?wsdl"))
                    return;
            }
            catch (WebException)
            {
                if (DateTime.Now > until || server.HasExited)
                    throw;
            }
        }
    }

    public string ServiceUrl
    {
        get { return SiteUrl + "/SPMetadataUpdaterService.asmx"; }
    }

    public void Dispose()
    {
        // The negative id after -- sends TERM to the whole process group. The test then waits for
        // kill itself to finish.
        Process.Start("kill", "-TERM -- -" + server.Id).WaitForExit();
        // Waits up to ten more seconds for the server process to exit.
        server.WaitForExit(10000);
    }
}
