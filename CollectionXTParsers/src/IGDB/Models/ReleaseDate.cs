/*
 * Maps one JSON release-date record onto typed properties through Newtonsoft.Json attributes. It
 * adds enums for the date's precision and region, and a helper that converts Unix-second
 * timestamps to local time.
 */
using Newtonsoft.Json;
using System;

namespace CollectionXT.Parsers.IGDB.Models
{
    internal class ReleaseDate
    {
        [JsonProperty("id")]
        public long Id { get; internal set; }

        [JsonProperty("category")]
        public EnumCategory Category { get; internal set; }

        [JsonProperty("created_at")]
        public long CreatedAt { get; internal set; }

        [JsonProperty("date")]
        public long Date { get; internal set; }

        [JsonProperty("game")]
        public long Game { get; internal set; }

        [JsonProperty("human")]
        public string Human { get; internal set; }

        [JsonProperty("m")]
        public int Month { get; internal set; }

        [JsonProperty("platform")]
        public long Platform { get; internal set; }

        [JsonProperty("region")]
        public EnumRegion Region { get; internal set; }

        [JsonProperty("updated_at")]
        public long UpdatedAt { get; internal set; }

        [JsonProperty("y")]
        public int Year { get; internal set; }

        /// <summary>
        /// Members have no explicit values, so they number from 0: a JSON category of 0 is
        /// YYYYMMMMDD and 7 is TBD.
        /// </summary>
        public enum EnumCategory
        {
            YYYYMMMMDD,
            YYYYMMMM,
            YYYY,
            YYYYQ1,
            YYYYQ2,
            YYYYQ3,
            YYYYQ4,
            TBD,
        }

        /// <summary>
        /// Numbering starts at 1, so region 1 is europe and 8 is worldwide; 0 matches no member.
        /// </summary>
        public enum EnumRegion
        {
            europe = 1,
            north_america,
            australia,
            new_zealand,
            japan,
            china,
            asia,
            worldwide
        }

        public static DateTime UnixTimeStampToDateTime(double unixTimeStamp)
        {
            // Starts from the Unix epoch in UTC, so 86400 seconds gives exactly one day later in
            // UTC, before ToLocalTime shifts the result to the machine's time zone.
            DateTime dtDateTime = new DateTime(1970, 1, 1, 0, 0, 0, 0, System.DateTimeKind.Utc);
            dtDateTime = dtDateTime.AddSeconds(unixTimeStamp).ToLocalTime();
            return dtDateTime;
        }

    }
}
