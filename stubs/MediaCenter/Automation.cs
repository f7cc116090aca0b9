// Stand-in for the Media Center player (the host program): its automation object, with only what
// the plug-in calls. Members nobody calls throw NotSupportedException.
namespace MediaCenterStub
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using mediacenter;

    /// <summary>
    /// The player's automation object. It is its own IConnectionPointContainer, with one connection
    /// point for IMJAutomationEvents; its FireMJEvent is served by the provider that the interop's
    /// ComEventInterface attribute names, as the runtime does for the player's COM object.
    /// </summary>
    public class Automation : MCAutomation, IConnectionPointContainer
    {
        private readonly Playback playback;
        private readonly CurPlaylist playlist;
        private readonly EventPoint eventPoint;
        private IMJAutomationEvents_Event eventProvider;

        public Automation(List<IMJFileAutomation> files)
        {
            this.playlist = new CurPlaylist(files);
            this.playback = new Playback(this.playlist);
            this.eventPoint = new EventPoint();
        }

        public event IMJAutomationEvents_FireMJEventEventHandler FireMJEvent
        {
            add { this.EventProvider().FireMJEvent += value; }
            remove { this.EventProvider().FireMJEvent -= value; }
        }

        private IMJAutomationEvents_Event EventProvider()
        {
            if (this.eventProvider == null)
            {
                ComEventInterfaceAttribute events = (ComEventInterfaceAttribute)Attribute.GetCustomAttribute(typeof(IMJAutomationEvents_Event), typeof(ComEventInterfaceAttribute));
                this.eventProvider = (IMJAutomationEvents_Event)Activator.CreateInstance(events.EventProvider, this);
            }
            return this.eventProvider;
        }

        /// <summary>
        /// Fires the player's event: FireMJEvent on every advised sink, on the caller's thread.
        /// </summary>
        public void Fire(string type, string param1, string param2)
        {
            this.eventPoint.Fire(type, param1, param2);
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != typeof(IMJAutomationEvents).GUID)
            {
                // CONNECT_E_NOCONNECTION, as the player answers for an interface it does not source.
                throw new COMException("No connection point for " + riid, unchecked((int)0x80040200));
            }
            ppCP = this.eventPoint;
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) => throw new NotSupportedException();

        public IMJPlaybackAutomation GetPlayback() => this.playback;
        public IMJCurPlaylistAutomation GetCurPlaylist() => this.playlist;

        public IMJFilesAutomation Search(string strString) => throw new NotSupportedException();
        public IMJPlaylistsAutomation GetPlaylists() => throw new NotSupportedException();
        public IMJSchemeAutomation GetViewScheme(string Path) => throw new NotSupportedException();
        public IMJMixerAutomation GetMJMixer() => throw new NotSupportedException();
        public IMJVersionAutomation GetVersion() => throw new NotSupportedException();
        public IMJFileAutomation GetFile(string strFilename) => throw new NotSupportedException();
        public void EnableSkinning(int bEnable) => throw new NotSupportedException();
        public int SkinWindow(int hWnd, int nSkin) => throw new NotSupportedException();
        public IMJInternetAutomation GetInternet() => throw new NotSupportedException();
        public int GetSkinInfo(string strItem, string strAttribute) => throw new NotSupportedException();
        public int IsPurchased() => throw new NotSupportedException();
        public IMJViewItemAutomation GetViewItem(string strFullName) => throw new NotSupportedException();
        public int GetWindowHandle() => throw new NotSupportedException();
        public IMJFileAutomation GetFileByKey(int nKey) => throw new NotSupportedException();
        public void ShowProgram(int bShow) => throw new NotSupportedException();
        public IMJFileAutomation ImportFile(string strFilename) => throw new NotSupportedException();
        public void SetGlobalFocusedWindow(int hwndNew, int bInvalidateNew) => throw new NotSupportedException();
        public IMJFieldsAutomation GetFields() => throw new NotSupportedException();
        public IMJZonesAutomation GetZones() => throw new NotSupportedException();
        public IMJFilesAutomation CreateFiles() => throw new NotSupportedException();
        public IMJTaskAutomation GetTask(string strTask) => throw new NotSupportedException();
        public IMJServicesAutomation GetServices() => throw new NotSupportedException();
        public void ReportEvent(string Name, string Data) => throw new NotSupportedException();
        public IMJPlaylistAutomation GetPlaylistByID(int nID) => throw new NotSupportedException();
        public void RegisterWindowWithRouter(int hwndRegister, int nRegisterState) => throw new NotSupportedException();
        public IMJCDDVDAutomation GetCDDVD() => throw new NotSupportedException();
        public int ProperlyMarshaled() => throw new NotSupportedException();
        public void SetGlobalSelectedFiles(object pdispFiles) => throw new NotSupportedException();
        public int SkinThread(int nThreadID, int nSkin) => throw new NotSupportedException();
        public IMJViewItemAutomation GetViewItemEscaped(string strFullName) => throw new NotSupportedException();
        public void GetLibrary(ref string Name, ref string Path) => throw new NotSupportedException();
        public int CreateInterface(string strName, string strParam) => throw new NotSupportedException();
        public void ImportFileBackground(string strFilename) => throw new NotSupportedException();
        public string ProcessWebService(string strURL, string strPostData) => throw new NotSupportedException();
        public string GetLibraryBackup() => throw new NotSupportedException();
    }

    /// <summary>
    /// The player's connection point for IMJAutomationEvents: it keeps the advised sinks by cookie.
    /// </summary>
    internal class EventPoint : IConnectionPoint
    {
        private readonly Dictionary<int, IMJAutomationEvents> sinks = new Dictionary<int, IMJAutomationEvents>();
        private int lastCookie;

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            lock (this.sinks)
            {
                pdwCookie = ++this.lastCookie;
                // A sink that does not implement IMJAutomationEvents fails this cast with
                // InvalidCastException, where a COM connection point answers
                // CONNECT_E_CANNOTCONNECT.
                this.sinks.Add(pdwCookie, (IMJAutomationEvents)pUnkSink);
            }
        }

        public void Unadvise(int dwCookie)
        {
            lock (this.sinks)
            {
                // An unknown cookie is ignored here, whereas under the COM contract Unadvise
                // returns CONNECT_E_NOCONNECTION for it.
                this.sinks.Remove(dwCookie);
            }
        }

        public void Fire(string type, string param1, string param2)
        {
            List<IMJAutomationEvents> advised;
            lock (this.sinks)
            {
                advised = new List<IMJAutomationEvents>(this.sinks.Values);
            }
            foreach (IMJAutomationEvents sink in advised)
            {
                sink.FireMJEvent(type, param1, param2);
            }
        }

        /// <summary>
        /// These throw in this stub, while a COM connection point returns the IID of its outgoing
        /// interface, its container, and an enumerator of its connections.
        /// </summary>
        public void GetConnectionInterface(out Guid pIID) => throw new NotSupportedException();
        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) => throw new NotSupportedException();
        public void EnumConnections(out IEnumConnections ppEnum) => throw new NotSupportedException();
    }
}
