using System;
using System.Diagnostics;
using System.Threading;
using Xunit;

namespace Infragistics.Tests
{
    /// <summary>
    /// WinForms under Mono needs an X display: when none is set, an Xvfb screen is started for the
    /// tests and stopped after them.
    /// </summary>
    public sealed class DisplayFixture : IDisposable
    {
        private readonly Process xvfb;

        public DisplayFixture()
        {
            if (Type.GetType("Mono.Runtime") == null || !string.IsNullOrEmpty(Environment.GetEnvironmentVariable("DISPLAY"))) return;
            string display = ":" + (90 + Process.GetCurrentProcess().Id % 100);
            xvfb = Process.Start(new ProcessStartInfo("Xvfb", display + " -screen 0 1280x1024x24 -nolisten tcp") { UseShellExecute = false, RedirectStandardError = true });
            Thread.Sleep(1000);
            Environment.SetEnvironmentVariable("DISPLAY", display);
        }

        public void Dispose()
        {
            if (xvfb != null && !xvfb.HasExited) { xvfb.Kill(); xvfb.WaitForExit(5000); }
        }
    }

    [CollectionDefinition("WinForms")]
    public class WinFormsCollection : ICollectionFixture<DisplayFixture> { }
}
