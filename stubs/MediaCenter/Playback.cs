// Stand-in for the Media Center player: its playback and current playlist, with only what the
// plug-in and the stand-in's commands call. Members nobody calls throw NotSupportedException.
namespace MediaCenterStub
{
    using System;
    using System.Collections.Generic;
    using mediacenter;

    /// <summary>
    /// The player's playback: Play, Pause and Stop set the state; Next moves the current playlist
    /// to the next file, from the last back to the first.
    /// </summary>
    public class Playback : IMJPlaybackAutomation
    {
        private readonly CurPlaylist playlist;

        public Playback(CurPlaylist playlist)
        {
            this.playlist = playlist;
        }

        public MJPlaybackStates State { get; set; } = MJPlaybackStates.PLAYSTATE_STOPPED;

        public void Play() => this.State = MJPlaybackStates.PLAYSTATE_PLAYING;
        public void Pause() => this.State = MJPlaybackStates.PLAYSTATE_PAUSED;
        public void Stop() => this.State = MJPlaybackStates.PLAYSTATE_STOPPED;

        public void Next()
        {
            int count = this.playlist.GetNumberFiles();
            if (count > 0)
            {
                this.playlist.Position = (this.playlist.Position + 1) % count;
            }
        }

        public int Bitrate { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public int Position { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public int Duration { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public int Channels { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public int Samplerate { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public int Bitspersample { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public void Previous() => throw new NotSupportedException();
        public void FastForward() => throw new NotSupportedException();
        public void Rewind() => throw new NotSupportedException();
        public bool IsBuffering() => throw new NotSupportedException();
        public bool IsVideo() => throw new NotSupportedException();
    }

    /// <summary>
    /// The player's current playlist: the files in play order and the position of the current one.
    /// </summary>
    public class CurPlaylist : IMJCurPlaylistAutomation
    {
        private readonly List<IMJFileAutomation> files;

        public CurPlaylist(List<IMJFileAutomation> files)
        {
            this.files = files;
        }

        public int Position { get; set; }

        public int GetNumberFiles() => this.files.Count;

        /// <summary>
        /// The file at index nFile, or null past the end (so for an empty playlist).
        /// </summary>
        public IMJFileAutomation GetFile(int nFile) => nFile >= 0 && nFile < this.files.Count ? this.files[nFile] : null;

        public bool Shuffle { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public bool Continuous { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
        public void RemoveAllFiles() => throw new NotSupportedException();
        public bool RemoveFile(int nFile) => throw new NotSupportedException();
        public bool AddFile(string strFilename, int nPosition) => throw new NotSupportedException();
        public bool MoveFile(int nFileOld, int nFileNew) => throw new NotSupportedException();
        public bool ReShuffleFiles() => throw new NotSupportedException();
        public int GetNextFile() => throw new NotSupportedException();
        public int GetPreviousFile() => throw new NotSupportedException();
        public bool GetCanPlayNext() => throw new NotSupportedException();
        public bool AddFileByKey(int nKey, int nPosition) => throw new NotSupportedException();
    }
}
