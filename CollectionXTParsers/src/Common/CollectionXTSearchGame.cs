using System;
using System.Collections.Generic;
using System.Linq;

namespace CollectionXT.Parsers.Common
{
    /// <summary>A game as a provider describes it; pictures are fetched by the Download methods.</summary>
    public class CollectionXTSearchGame : SearchItem
    {
        public DateTime ReleaseDate { get; set; }
        public string Description { get; set; }
        public string Publisher { get; set; }
        public string Developer { get; set; }
        /// <summary>Genre names separated by commas.</summary>
        public string Genre { get; set; }
        public string CoverPictureURI { get; set; }
        public byte[] CoverPicture { get; set; }
        public List<string> ArtworksURI { get; set; } = new List<string>();
        public byte[] ArtworkPicture { get; set; }
        public string ProviderGameUrl { get; set; }
        internal string Version { get; set; }

        /// <summary>Fills CoverPicture from CoverPictureURI (once); False when there is none.</summary>
        public bool DownloadAndSerializeCover()
        {
            if (CoverPicture == null && !string.IsNullOrEmpty(CoverPictureURI))
                CoverPicture = WebHelper.GetBytes(CoverPictureURI, Version);
            return CoverPicture != null;
        }

        /// <summary>Fills ArtworkPicture from the first of ArtworksURI (once); False when there is none.</summary>
        public bool DownloadAndSerializeArtwork()
        {
            if (ArtworkPicture == null && ArtworksURI.Any())
                ArtworkPicture = WebHelper.GetBytes(ArtworksURI.First(), Version);
            return ArtworkPicture != null;
        }
    }
}
