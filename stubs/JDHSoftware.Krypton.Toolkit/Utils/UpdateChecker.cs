// Stand-in for JDHSoftware.Krypton.Toolkit (not served): Utils.UpdateChecker, FileDownloader, DownloadEventArgs.
// Protocol, relative to the appSetting UpdatesUrl (plain HTTP GET):
//   version.txt?id=ID&platform=P&product=NAME&channel=stable|beta&hash=BETAHASH&current=x.y.z.w
//     -> text lines "version=x.y.z.w", "beta=true|false", "installer=FILE"
//   whatsnew.rtf?id=ID&version=x.y.z.w  -> RTF text (empty: no notes)
//   download/FILE                       -> the installer bytes
using System;
using System.ComponentModel;
using System.Configuration;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Text;

namespace JDHSoftware.Krypton.Toolkit.Utils
{
    public partial class UpdateChecker
    {
        readonly string _id, _platform, _product, _hash;
        readonly bool _betas;
        readonly Version _current;
        Version _newVersion;
        string _installer;

        public UpdateChecker(string productId, string productPlatform, string productName, string betaHash, bool checkBetas, Version currentVersion)
        {
            _id = productId; _platform = productPlatform; _product = productName; _hash = betaHash ?? "";
            _betas = checkBetas; _current = currentVersion;
        }

        public bool IsNewVersionBeta { get; private set; }
        public string WhatIsNew { get; private set; }
        public string NewDetailedVersionString => _newVersion == null ? "" : _newVersion.ToString();

        internal static string BaseUrl()
        {
            string url = ConfigurationManager.AppSettings["UpdatesUrl"];
            if (string.IsNullOrEmpty(url)) throw new InvalidOperationException("The appSetting UpdatesUrl is missing.");
            return url.EndsWith("/") ? url : url + "/";
        }

        static string Get(string url)
        {
            using (var client = new WebClient { Encoding = Encoding.UTF8 })
                return client.DownloadString(url);
        }

        /// <summary>Asks the updates server for its latest version; True when it is newer than the running one.
        /// When silent, a failed request gives False instead of throwing.</summary>
        public bool CheckNewVersion(bool silent)
        {
            string text;
            try
            {
                text = Get(string.Format("{0}version.txt?id={1}&platform={2}&product={3}&channel={4}&hash={5}&current={6}", BaseUrl(),
                    Uri.EscapeDataString(_id ?? ""), Uri.EscapeDataString(_platform ?? ""), Uri.EscapeDataString(_product ?? ""),
                    _betas ? "beta" : "stable", Uri.EscapeDataString(_hash), _current));
            }
            catch (Exception) when (silent)
            {
                return false;
            }
            foreach (string line in text.Split('\n'))
            {
                int eq = line.IndexOf('=');
                if (eq < 0) continue;
                string key = line.Substring(0, eq).Trim().ToLowerInvariant(), value = line.Substring(eq + 1).Trim();
                if (key == "version") _newVersion = Version.Parse(value);
                else if (key == "beta") IsNewVersionBeta = ComponentFactory.Krypton.Toolkit.CommonHelper.StringToBool(value);
                else if (key == "installer") _installer = value;
            }
            if (_newVersion == null) throw new InvalidDataException("The updates server gave no version.");
            return _newVersion > _current;
        }

        /// <summary>Reads the release notes (RTF) of the version found by CheckNewVersion.</summary>
        public void CheckWhatIsNew()
        {
            WhatIsNew = Get(string.Format("{0}whatsnew.rtf?id={1}&version={2}", BaseUrl(), Uri.EscapeDataString(_id ?? ""), NewDetailedVersionString));
        }

        public string InstallerName() => string.IsNullOrEmpty(_installer) ? _product + "Setup.exe" : _installer;

        public string SetupInstallerPath() => BaseUrl() + "download/" + Uri.EscapeDataString(InstallerName());
    }

    public partial class DownloadEventArgs : EventArgs
    {
        public long CurrentFileSize { get; set; }
        public long TotalFileSize { get; set; }
        /// <summary>Bytes per second.</summary>
        public double Speed { get; set; }
    }

    /// <summary>Downloads a file on a BackgroundWorker's thread, reporting progress to it.</summary>
    public partial class FileDownloader
    {
        readonly BackgroundWorker _worker;

        public FileDownloader(BackgroundWorker worker) { _worker = worker; }

        public string DownloadingTo { get; private set; }

        public void Download(string url, string folder)
        {
            string name = Uri.UnescapeDataString(Path.GetFileName(new Uri(url).AbsolutePath));
            DownloadingTo = Path.Combine(folder, name);
            var request = WebRequest.Create(url);
            using (var response = request.GetResponse())
            using (var input = response.GetResponseStream())
            using (var output = File.Create(DownloadingTo))
            {
                long total = response.ContentLength, done = 0;
                var buffer = new byte[64 * 1024];
                var clock = Stopwatch.StartNew();
                _worker.ReportProgress(0, name);
                int n;
                while ((n = input.Read(buffer, 0, buffer.Length)) > 0)
                {
                    if (_worker.CancellationPending) break;
                    output.Write(buffer, 0, n);
                    done += n;
                    int percent = total > 0 ? (int)(done * 100 / total) : 0;
                    _worker.ReportProgress(percent, new DownloadEventArgs
                    {
                        CurrentFileSize = done,
                        TotalFileSize = total,
                        Speed = done / Math.Max(clock.Elapsed.TotalSeconds, 0.001)
                    });
                }
            }
            if (_worker.CancellationPending) File.Delete(DownloadingTo);
        }

        /// <summary>Size in decimal units (1 kB = 1000 bytes), e.g. 1500000 with 2 decimals gives "1.50 MB".</summary>
        public static string FormatSizeDecimal(long bytes, int decimals)
        {
            string[] units = { "B", "kB", "MB", "GB", "TB" };
            double size = bytes;
            int unit = 0;
            while (Math.Abs(size) >= 1000 && unit < units.Length - 1) { size /= 1000; unit++; }
            return size.ToString("F" + decimals) + " " + units[unit];
        }
    }
}
