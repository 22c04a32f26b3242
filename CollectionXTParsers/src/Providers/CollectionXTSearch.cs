using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using CollectionXT.Parsers.Common;
using CollectionXT.Parsers.GiantBomb;
using CollectionXT.Parsers.IGDB;
using CollectionXT.Parsers.TheGamesDB;

namespace CollectionXT.Parsers.Providers
{
    /// <summary>Searches the game databases. Each call returns the key to keep (IGDB renews expired ones).</summary>
    public static class CollectionXTSearch
    {
        /// <summary>The games whose title matches, one entry per platform (only <paramref name="platform"/> when given).</summary>
        public static async Task<Tuple<IEnumerable<CollectionXTSearchGame>, ApiKey>> GetGamesAsync(string title, string platform,
            GameProviders provider, ApiKey key, string version, string cacheFile)
        {
            switch (provider)
            {
                case GameProviders.TheGamesDB:
                    return Tuple.Create(await TheGamesDBParser.SearchAsync(title, platform, version, cacheFile), key);
                case GameProviders.GiantBomb:
                    return Tuple.Create(await GiantBombParser.SearchAsync(title, platform, key, version, cacheFile), key);
                case GameProviders.IGDB:
                    return await IGDBParser.SearchAsync(title, platform, key, version, cacheFile);
                default:
                    throw new NotSupportedException("No game search for " + provider);
            }
        }

        /// <summary>
        /// The game <paramref name="id"/> with its details and pictures. <paramref name="cacheFile"/> is used only when it is
        /// a path (the import passes the platform name there); <paramref name="platform"/> is a platform name or id.
        /// </summary>
        public static async Task<Tuple<CollectionXTSearchGame, ApiKey>> GetGameAsync(string id, GameProviders provider, ApiKey key,
            string version, string cacheFile, string platform)
        {
            Tuple<CollectionXTSearchGame, ApiKey> result;
            switch (provider)
            {
                case GameProviders.TheGamesDB:
                    result = Tuple.Create(await TheGamesDBParser.GetAsync(id, version, cacheFile), key);
                    break;
                case GameProviders.GiantBomb:
                    result = Tuple.Create(await GiantBombParser.GetAsync(id, platform, key, version, cacheFile), key);
                    break;
                case GameProviders.IGDB:
                    result = await IGDBParser.GetAsync(id, platform, key, version, cacheFile);
                    break;
                default:
                    throw new NotSupportedException("No game details for " + provider);
            }
            var game = result.Item1;
            if (game != null)
                await Task.Run(() => { game.DownloadAndSerializeCover(); game.DownloadAndSerializeArtwork(); });
            return result;
        }
    }
}
