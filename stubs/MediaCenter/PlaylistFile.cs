// Stand-in for the Media Center player: a file of its playlist, read from one line of the
// stand-in's playlist file.
namespace MediaCenterStub
{
    using System;
    using System.Globalization;
    using mediacenter;

    /// <summary>
    /// A track: one line of the playlist file, tab-separated: Artist, Title, Album, Year, Bitrate,
    /// Duration in seconds, File type, Last played as yyyy-MM-dd HH:mm.
    /// </summary>
    public class PlaylistFile : IMJFileAutomation
    {
        private readonly int durationSeconds;
        private readonly DateTime lastPlayed;

        public PlaylistFile(string line)
        {
            string[] fields = line.Split('\t');
            this.Artist = fields[0];
            this.Name = fields[1];
            this.Album = fields[2];
            this.Year = int.Parse(fields[3], CultureInfo.InvariantCulture);
            this.Bitrate = int.Parse(fields[4], CultureInfo.InvariantCulture);
            this.durationSeconds = int.Parse(fields[5], CultureInfo.InvariantCulture);
            this.Filetype = fields[6];
            this.lastPlayed = DateTime.ParseExact(fields[7], "yyyy-MM-dd HH:mm", CultureInfo.InvariantCulture);
        }

        public string Artist { get; }
        public string Name { get; }
        public string Album { get; }
        public int Year { get; }
        public int Bitrate { get; }
        public string Filetype { get; }

        /// <summary>
        /// The duration as m:ss.
        /// </summary>
        public string GetFormattedDuration() => (this.durationSeconds / 60) + ":" + (this.durationSeconds % 60).ToString("00", CultureInfo.InvariantCulture);

        public string GetFormattedLastPlayed() => this.lastPlayed.ToString("g", CultureInfo.InvariantCulture);
    }
}
