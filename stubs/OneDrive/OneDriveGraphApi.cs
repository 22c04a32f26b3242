// Stand-in for KoenZomers.OneDrive.Api (not served): the app folder is a local folder (ONEDRIVE_STANDIN_FOLDER, else ~/.local/share/OneDriveStandIn/AppFolder); sign-in accepts the token it is given.
using System;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using KoenZomers.OneDrive.Api.Entities;
using KoenZomers.OneDrive.Api.Exceptions;

namespace KoenZomers.OneDrive.Api
{
    public partial class OneDriveGraphApi
    {
        private string authorizationToken;

        /// <summary>
        /// Unlike the KoenZomers library, which keeps the application id and client secret for
        /// sign-in, this stub ignores both arguments.
        /// </summary>
        public OneDriveGraphApi(string applicationId, string clientSecret = null) { }

        public OneDriveAccessToken AccessToken { get; private set; }
        public DateTime? AccessTokenValidUntil { get; private set; }

        private static string AppFolder
        {
            get
            {
                var folder = Environment.GetEnvironmentVariable("ONEDRIVE_STANDIN_FOLDER");
                if (string.IsNullOrEmpty(folder))
                    folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".local", "share", "OneDriveStandIn", "AppFolder");
                Directory.CreateDirectory(folder);
                return folder;
            }
        }

        /// <summary>
        /// The real library returns the Microsoft sign-in address; this stub returns the local app
        /// folder's path as the Uri.
        /// </summary>
        public Uri GetAuthenticationUri() => new Uri(AppFolder);

        public string GetAuthorizationTokenFromUrl(string url)
        {
            var query = new Uri(url).Query.TrimStart('?').Split('&');
            var code = query.FirstOrDefault(p => p.StartsWith("code="));
            authorizationToken = code == null ? null : Uri.UnescapeDataString(code.Substring(5));
            return authorizationToken;
        }

        public Task<OneDriveAccessToken> GetAccessToken()
        {
            if (string.IsNullOrEmpty(authorizationToken)) throw new TokenRetrievalFailedException("No authorization token");
            // The real library trades the authorization code for tokens at the Microsoft token
            // endpoint, but this stub makes up a random access token with no request.
            return Task.FromResult(SetToken(Guid.NewGuid().ToString("N")));
        }

        /// <summary>
        /// The real library asks the server for a new token pair, but this stub keeps the refresh
        /// token it is given.
        /// </summary>
        public Task<OneDriveAccessToken> AuthenticateUsingRefreshToken(string refreshToken)
            => Task.FromResult(SetToken(string.IsNullOrEmpty(refreshToken) ? Guid.NewGuid().ToString("N") : refreshToken));

        private OneDriveAccessToken SetToken(string refreshToken)
        {
            AccessToken = new OneDriveAccessToken { AccessToken = Guid.NewGuid().ToString("N"), RefreshToken = refreshToken };
            AccessTokenValidUntil = DateTime.Now.AddHours(1);
            return AccessToken;
        }

        public Task<OneDriveItemCollection> GetAppFolderChildren()
        {
            var items = new DirectoryInfo(AppFolder).GetFiles().Select(ToItem).ToArray();
            return Task.FromResult(new OneDriveItemCollection { Collection = items });
        }

        public Task<OneDriveItem> UploadFileToAppFolderAs(Stream fileStream, string fileName)
        {
            var path = Path.Combine(AppFolder, fileName);
            using (var target = File.Create(path)) fileStream.CopyTo(target);
            return Task.FromResult(ToItem(new FileInfo(path)));
        }

        public Task<bool> DownloadItemAndSaveAs(OneDriveItem item, string saveTo)
        {
            File.Copy(Path.Combine(AppFolder, item.Name), saveTo, true);
            return Task.FromResult(true);
        }

        private static OneDriveItem ToItem(FileInfo f) => new OneDriveItem { Name = f.Name };
    }
}

namespace KoenZomers.OneDrive.Api.Entities
{
    public partial class OneDriveAccessToken
    {
        public string AccessToken { get; set; }
        public string RefreshToken { get; set; }
    }

    public partial class OneDriveItem
    {
        public string Name { get; set; }
    }

    public partial class OneDriveItemCollection
    {
        public OneDriveItem[] Collection { get; set; }
    }
}

namespace KoenZomers.OneDrive.Api.Exceptions
{
    public partial class TokenRetrievalFailedException : Exception
    {
        public TokenRetrievalFailedException(string message) : base(message) { }
    }
}
