/*
 * Declares the COM dispatch interfaces of an automation server (playback, playlists, files,
 * fields, events) and turns its FireMJEvent callback into a .NET delegate. The event provider
 * wraps an object that implements IConnectionPointContainer. The first handler added looks up the
 * connection point for IMJAutomationEvents, and each handler gets its own sink, registered with
 * Advise, which keeps the cookie Unadvise later needs. When the server calls FireMJEvent on a
 * sink, the sink passes the three strings to its delegate. Removing the last handler releases the
 * connection point, so the next add starts again with a fresh lookup.
 */
namespace mediacenter
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Threading;

    /// <summary>
    /// ClassInterfaceType.None means COM sees only the implemented IMJAutomationEvents interface
    /// and no generated class interface, and FHidden keeps the type hidden in type-library
    /// browsers.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class IMJAutomationEvents_SinkHelper : IMJAutomationEvents
    {
        /// <summary>
        /// The handler this sink forwards to. It is still null between Advise and its assignment in
        /// add_FireMJEvent, so an event arriving in that gap is dropped by the null check in
        /// FireMJEvent.
        /// </summary>
        public IMJAutomationEvents_FireMJEventEventHandler m_FireMJEventDelegate = null;
        /// <summary>
        /// Cookie returned by IConnectionPoint.Advise for this sink. remove_FireMJEvent passes it
        /// to Unadvise to disconnect exactly this sink and leave the others connected.
        /// </summary>
        public int m_dwCookie = 0;

        /// <summary>
        /// Internal, so only code in this assembly, such as the event provider, can create sinks.
        /// </summary>
        internal IMJAutomationEvents_SinkHelper()
        {
        }

        /// <summary>
        /// The COM server calls this through the IMJAutomationEvents connection. Each sink holds
        /// one handler, so one call from the server reaches exactly one delegate.
        /// </summary>
        public void FireMJEvent(string bstrType, string bstrParam1, string bstrParam2)
        {
            if (this.m_FireMJEventDelegate != null)
            {
                // The delegate runs on the thread the server's call arrives on, and no lock is
                // held while it runs.
                this.m_FireMJEventDelegate(bstrType, bstrParam1, bstrParam2);
            }
        }
    }

    internal sealed partial class IMJAutomationEvents_EventProvider : IDisposable, IMJAutomationEvents_Event
    {
        /// <summary>
        /// Holds the source object cast in the constructor. Init queries it for the connection
        /// point each time it runs.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one sink per added handler, in the order they were added. It is null before the
        /// first add and again after the last remove, and remove_FireMJEvent treats null as meaning
        /// nothing is registered.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// A null value means not connected, and add_FireMJEvent uses that to decide whether Init
        /// must run first.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        public IMJAutomationEvents_EventProvider(object container)
        {
            // The cast throws InvalidCastException if the object does not support
            // IConnectionPointContainer, so a wrong container fails here rather than at the first
            // add.
            this.m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) container;
        }

        public void add_FireMJEvent(IMJAutomationEvents_FireMJEventEventHandler _del)
        {
            // Locks on the provider itself so that add and remove cannot interleave while the sink
            // list and the connection point change.
            Monitor.Enter(this);
            try
            {
                // Connects lazily on the first add, and again after the last remove has reset the
                // connection point to null.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                IMJAutomationEvents_SinkHelper sink = new IMJAutomationEvents_SinkHelper();
                int pdwCookie = 0;
                // Registers the sink with the server before the handler is attached. If Advise
                // throws, nothing is added to the list and finally still releases the lock.
                this.m_ConnectionPoint.Advise(sink, out pdwCookie);
                sink.m_dwCookie = pdwCookie;
                sink.m_FireMJEventDelegate = _del;
                // Adding the same delegate twice creates two sinks and two Advise registrations,
                // so the handler runs twice per event until it has been removed twice.
                this.m_aEventSinkHelpers.Add(sink);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        public void Dispose()
        {
            this.Finalize();
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Looks up the connection point by the IID taken from the Guid attribute on
        /// IMJAutomationEvents, then starts an empty sink list. add_FireMJEvent calls it while
        /// holding the lock.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint ppCP = null;
            Guid riid = typeof(IMJAutomationEvents).GUID;
            this.m_ConnectionPointContainer.FindConnectionPoint(ref riid, out ppCP);
            this.m_ConnectionPoint = ppCP;
            this.m_aEventSinkHelpers = new ArrayList();
        }

        public void remove_FireMJEvent(IMJAutomationEvents_FireMJEventEventHandler _del)
        {
            Monitor.Enter(this);
            try
            {
                // A null list means nothing was ever added or everything has been removed, so the
                // call then does nothing.
                if (this.m_aEventSinkHelpers != null)
                {
                    // count is read before any removal, so the test count <= 1 below means the
                    // matching sink was the last one. For example, with one sink count is 1; after
                    // RemoveAt the list is empty and the connection point is released.
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        IMJAutomationEvents_SinkHelper sink = (IMJAutomationEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Delegate equality compares target and method, so a different delegate
                        // instance wrapping the same method on the same object still matches.
                        // Because of the break, only the first match is removed.
                        if ((sink.m_FireMJEventDelegate != null) && sink.m_FireMJEventDelegate.Equals(_del))
                        {
                            // The sink leaves the list before Unadvise runs. If Unadvise throws,
                            // the sink is already gone from the list, and the exception propagates
                            // after finally releases the lock.
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sink.m_dwCookie);
                            if (count <= 1)
                            {
                                // Releasing the connection point and nulling both fields puts the
                                // provider back in its starting state, so a later add runs Init
                                // again.
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // The break is also needed because count no longer matches the list
                            // length after RemoveAt.
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }

    /// <summary>
    /// This is an IDispatch interface, so every call goes through IDispatch::Invoke by DispId and
    /// each DispId must match the server's. The numbers skip 14 (13 is followed by 15) and continue
    /// in hexadecimal from 0x10, which is 16.
    /// </summary>
    [ComImport, Guid("BF9EA151-B5FE-4A06-A6B3-3687D6609037"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface IMJAutomation
    {
        /// <summary>
        /// MarshalAs(UnmanagedType.Interface) hands the returned COM object back typed as the
        /// declared interface.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        IMJPlaybackAutomation GetPlayback();
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
        IMJFilesAutomation Search([MarshalAs(UnmanagedType.BStr)] string strString);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(3)]
        IMJCurPlaylistAutomation GetCurPlaylist();
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(4)]
        IMJPlaylistsAutomation GetPlaylists();
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(5)]
        IMJSchemeAutomation GetViewScheme([MarshalAs(UnmanagedType.BStr)] string Path);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(6)]
        IMJMixerAutomation GetMJMixer();
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(7)]
        IMJVersionAutomation GetVersion();
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(8)]
        IMJFileAutomation GetFile([MarshalAs(UnmanagedType.BStr)] string strFilename);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(9)]
        void EnableSkinning([In] int bEnable);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(10)]
        int SkinWindow([In] int hWnd, [In] int nSkin);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(11)]
        IMJInternetAutomation GetInternet();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(12)]
        int GetSkinInfo([MarshalAs(UnmanagedType.BStr)] string strItem, [MarshalAs(UnmanagedType.BStr)] string strAttribute);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(13)]
        int IsPurchased();
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(15)]
        IMJViewItemAutomation GetViewItem([In, MarshalAs(UnmanagedType.BStr)] string strFullName);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x10)]
        int GetWindowHandle();
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x11)]
        IMJFileAutomation GetFileByKey([In] int nKey);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x12)]
        void ShowProgram([In] int bShow);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x13)]
        IMJFileAutomation ImportFile([MarshalAs(UnmanagedType.BStr)] string strFilename);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x14)]
        void SetGlobalFocusedWindow([In] int hwndNew, [In] int bInvalidateNew);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x15)]
        IMJFieldsAutomation GetFields();
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x16)]
        IMJZonesAutomation GetZones();
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x17)]
        IMJFilesAutomation CreateFiles();
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x18)]
        IMJTaskAutomation GetTask([MarshalAs(UnmanagedType.BStr)] string strTask);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x19)]
        IMJServicesAutomation GetServices();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1a)]
        void ReportEvent([MarshalAs(UnmanagedType.BStr)] string Name, [MarshalAs(UnmanagedType.BStr)] string Data);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1b)]
        IMJPlaylistAutomation GetPlaylistByID([In] int nID);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1c)]
        void RegisterWindowWithRouter([In] int hwndRegister, [In] int nRegisterState);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1d)]
        IMJCDDVDAutomation GetCDDVD();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1e)]
        int ProperlyMarshaled();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1f)]
        void SetGlobalSelectedFiles([MarshalAs(UnmanagedType.IDispatch)] object pdispFiles);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x20)]
        int SkinThread([In] int nThreadID, [In] int nSkin);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x21)]
        IMJViewItemAutomation GetViewItemEscaped([In, MarshalAs(UnmanagedType.BStr)] string strFullName);
        /// <summary>
        /// Both strings are passed by reference, so the caller reads Name and Path back after the
        /// call with whatever values the server wrote.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x22)]
        void GetLibrary([MarshalAs(UnmanagedType.BStr)] ref string Name, [MarshalAs(UnmanagedType.BStr)] ref string Path);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x23)]
        int CreateInterface([MarshalAs(UnmanagedType.BStr)] string strName, [MarshalAs(UnmanagedType.BStr)] string strParam);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x24)]
        void ImportFileBackground([MarshalAs(UnmanagedType.BStr)] string strFilename);
        /// <summary>
        /// The string results arrive as BSTRs and are marshaled to .NET strings.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x25)]
        string ProcessWebService([MarshalAs(UnmanagedType.BStr)] string strURL, [MarshalAs(UnmanagedType.BStr)] string strPostData);
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x26)]
        string GetLibraryBackup();
    }

    /// <summary>
    /// This is the outgoing interface the sink implements. Its Guid is the IID that Init passes to
    /// FindConnectionPoint, so it must match the server's event interface.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("07104430-41B6-41D8-A8FD-0953B43D8944"), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface IMJAutomationEvents
    {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        void FireMJEvent([In, MarshalAs(UnmanagedType.BStr)] string bstrType, [In, MarshalAs(UnmanagedType.BStr)] string bstrParam1, [In, MarshalAs(UnmanagedType.BStr)] string bstrParam2);
    }

    /// <summary>
    /// ComVisible(false) keeps the delegate out of COM. It has the same three-string signature as
    /// FireMJEvent, so the sink can pass the arguments through unchanged.
    /// </summary>
    [ComVisible(false)]
    public delegate void IMJAutomationEvents_FireMJEventEventHandler([In, MarshalAs(UnmanagedType.BStr)] string bstrType, [In, MarshalAs(UnmanagedType.BStr)] string bstrParam1, [In, MarshalAs(UnmanagedType.BStr)] string bstrParam2);

    [ComImport, Guid("C12BA240-9DE3-46A7-816D-766A8A70486D"), TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IMJCDDVDAutomation
    {
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        IMJFilesAutomation GetFiles([In, MarshalAs(UnmanagedType.BStr)] string strPath);
    }

    /// <summary>
    /// Each property's getter and setter share one DispId, and IDispatch tells them apart by the
    /// property-get versus property-put invoke flag.
    /// </summary>
    [ComImport, Guid("8BEAA4CF-CC11-4FDD-8F53-C997424B1885"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface IMJCurPlaylistAutomation
    {
        [DispId(1)]
        int Position
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
            set;
        }
        [DispId(2)]
        bool Shuffle
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
            set;
        }
        [DispId(3)]
        bool Continuous
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
            set;
        }
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(4)]
        int GetNumberFiles();
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(5)]
        IMJFileAutomation GetFile([In] int nFile);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(6)]
        void RemoveAllFiles();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(7)]
        bool RemoveFile([In] int nFile);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(8)]
        bool AddFile([In, MarshalAs(UnmanagedType.BStr)] string strFilename, [In] int nPosition);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(9)]
        bool MoveFile([In] int nFileOld, [In] int nFileNew);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(10)]
        bool ReShuffleFiles();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(11)]
        int GetNextFile();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(12)]
        int GetPreviousFile();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(13)]
        bool GetCanPlayNext();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(14)]
        bool AddFileByKey([In] int nKey, [In] int nPosition);
    }

    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("85A4793D-C751-4A55-9914-8681D6FC29E3"), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface IMJFieldAutomation
    {
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        string GetName([In] bool bFormatted);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
        void SetHidden([In] bool bHidden);
    }

    [ComImport, Guid("DE3219B3-E66F-46BB-AA62-7D4FC00F0878"), TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IMJFieldsAutomation
    {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        int GetNumberFields();
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
        IMJFieldAutomation GetField([In] int nField);
        /// <summary>
        /// bAllowEdit and bSaveInTag are passed as ints, while SetHidden on IMJFieldAutomation
        /// takes a bool.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(3)]
        IMJFieldAutomation CreateFieldSimple([In, MarshalAs(UnmanagedType.BStr)] string strFieldName, [In, MarshalAs(UnmanagedType.BStr)] string strDisplayName, [In] int bAllowEdit, [In] int bSaveInTag);
    }

    /// <summary>
    /// A file of the library or playlist, with the members this plug-in reads; its IID and DispIds
    /// are not declared here.
    /// </summary>
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface IMJFileAutomation
    {
        /// <summary>
        /// These properties carry no MarshalAs, so their strings use default marshaling, while the
        /// two methods below declare BSTR returns explicitly.
        /// </summary>
        string Artist { get; }
        string Name { get; }
        string Album { get; }
        int Year { get; }
        int Bitrate { get; }
        string Filetype { get; }
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetFormattedDuration();
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetFormattedLastPlayed();
    }

    /// <summary>
    /// Only appears as a return type; no member of it is called.
    /// </summary>
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface IMJFilesAutomation
    {
    }

    /// <summary>
    /// Only appears as a return type; no member of it is called.
    /// </summary>
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface IMJInternetAutomation
    {
    }
}
