/*
 * Declares the managed side of a media player's COM automation server: IDispatch interfaces for
 * zones, the creatable automation coclass with its event, and two integer enums. A caller creates
 * the automation object with new MCAutomation(), gets the zone collection from GetZones(), picks a
 * zone by index or ID, and from that zone reaches its playback, current playlist, mixer and
 * playing file. Every method is extern, so the runtime marshals arguments and returns, and the
 * server is reached by DispId. Events come back through FireMJEvent once a handler is attached.
 */
namespace mediacenter {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// InterfaceIsIDispatch makes this a pure IDispatch interface. Calls are routed by DispId at run
    /// time, so renaming or reordering members is harmless, but changing a DispId calls a different
    /// server method or fails.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [Guid("210DE2C7-269B-440E-85A6-184B8626831F")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [ComImport]
    public interface IMJZoneAutomation {
        /// <summary>
        /// BStr tells the marshaler that the server returns a BSTR, which becomes a managed string.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetName();
        /// <summary>
        /// UnmanagedType.Interface turns the returned interface pointer into a runtime-callable
        /// wrapper typed as IMJPlaybackAutomation; the same pattern applies to each
        /// interface-returning member below.
        /// </summary>
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IMJPlaybackAutomation GetPlayback();
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IMJCurPlaylistAutomation GetCurPlaylist();
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IMJMixerAutomation GetMixer();
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IMJFileAutomation GetPlayingFile();
    }

    /// <summary>
    /// The zone collection, reached from MCAutomationClass.GetZones(); single zones come out of it
    /// as IMJZoneAutomation through GetZone or GetZoneByID.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("2C03E49C-E18C-4F44-8D70-8B656AD43215")]
    [ComImport]
    public interface IMJZonesAutomation {
        /// <summary>
        /// Returns the zone count as a plain int.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int GetNumberZones();
        /// <summary>
        /// Returns an int that SetActiveZone takes back as nIndex, so the two form a get/set pair
        /// on the same value.
        /// </summary>
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int GetActiveZone();
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SetActiveZone(int nIndex);
        /// <summary>
        /// Takes the same nIndex parameter as GetZone, so a name read here labels the zone GetZone
        /// returns for that index.
        /// </summary>
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetZoneName(int nIndex);
        /// <summary>
        /// Selects by index; GetZoneByID below takes an ID instead, and the two parameters are
        /// separate kinds of number that should not be swapped for each other.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IMJZoneAutomation GetZone(int nIndex);
        /// <summary>
        /// Source comes first and destination second; swapping the arguments swaps their roles.
        /// </summary>
        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SynchronizeZones(int nSource, int nDestination);
        [DispId(7)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IMJZoneAutomation GetZoneByID(int nID);
    }

    /// <summary>
    /// The coclass interface: the player's automation object as callers hold it, with its methods
    /// and its event. It shares IMJAutomation's IID, and new MCAutomation() creates the coclass.
    /// </summary>
    [ComImport, Guid("BF9EA151-B5FE-4A06-A6B3-3687D6609037"), CoClass(typeof(MCAutomationClass))]
    public interface MCAutomation : IMJAutomation, IMJAutomationEvents_Event {
    }

    /// <summary>
    /// The event side of the automation object. The runtime serves this event through the provider
    /// named here, which advises a sink on the player's IMJAutomationEvents connection point.
    /// </summary>
    [ComEventInterface(typeof(IMJAutomationEvents), typeof(IMJAutomationEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface IMJAutomationEvents_Event {
        /// <summary>
        /// The delegate type fixes the handler signature, and each handler attached here is called
        /// when the player fires the event through the provider.
        /// </summary>
        event IMJAutomationEvents_FireMJEventEventHandler FireMJEvent;
    }

    /// <summary>
    /// ClassInterfaceType.None means no class interface is generated, so callers work through the
    /// implemented interfaces. ComSourceInterfaces takes a list of source interface names in which
    /// each name ends with a null character, and the list ends with a second one. FCanCreate and
    /// the Guid make this the class that new MCAutomation() creates.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("mediacenter.IMJAutomationEvents\0\0"), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("572802D5-FBF6-4C30-89CA-BDF2CE4AEC2B"), ComImport]
    public class MCAutomationClass : IMJAutomation, MCAutomation, IMJAutomationEvents_Event {
        /// <summary>
        /// The runtime implements this extern event by way of IMJAutomationEvents_Event, so adding
        /// or removing a handler goes through the event provider.
        /// </summary>
        public virtual extern event IMJAutomationEvents_FireMJEventEventHandler FireMJEvent;
        /// <summary>
        /// DispIds on this class select the server methods just as on the interfaces. The numbering
        /// mixes decimal and hex but is one sequence: 0x10 is 16, 20 is 0x14, and 0x26 is 38.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJPlaybackAutomation GetPlayback();
        /// <summary>
        /// The string is marshaled as a BSTR, and the result comes back wrapped as an
        /// IMJFilesAutomation.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(2)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJFilesAutomation Search([MarshalAs(UnmanagedType.BStr)] string strString);
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJCurPlaylistAutomation GetCurPlaylist();
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJPlaylistsAutomation GetPlaylists();
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJSchemeAutomation GetViewScheme([MarshalAs(UnmanagedType.BStr)] string Path);
        [DispId(6), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJMixerAutomation GetMJMixer();
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJVersionAutomation GetVersion();
        /// <summary>
        /// Gets a file object by name, while GetFileByKey further down gets one by an integer key.
        /// </summary>
        [DispId(8), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJFileAutomation GetFile([MarshalAs(UnmanagedType.BStr)] string strFilename);
        /// <summary>
        /// Takes an int rather than a bool, so the argument is sent as a 4-byte integer.
        /// </summary>
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern void EnableSkinning(int bEnable);
        /// <summary>
        /// The window handle is passed as an int, and the result comes back as an int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(10)]
        public virtual extern int SkinWindow(int hWnd, int nSkin);
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJInternetAutomation GetInternet();
        [DispId(12), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern int GetSkinInfo([MarshalAs(UnmanagedType.BStr)] string strItem, [MarshalAs(UnmanagedType.BStr)] string strAttribute);
        [DispId(13), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern int IsPurchased();
        /// <summary>
        /// The numbering goes from 13 straight to 15, and no member of this class uses DispId 14.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(15)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJViewItemAutomation GetViewItem([MarshalAs(UnmanagedType.BStr)] string strFullName);
        [DispId(0x10), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetWindowHandle();
        [DispId(0x11), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJFileAutomation GetFileByKey(int nKey);
        [DispId(0x12), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void ShowProgram(int bShow);
        /// <summary>
        /// Returns a file object, while ImportFileBackground further down takes the same kind of
        /// argument and returns nothing.
        /// </summary>
        [DispId(0x13), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJFileAutomation ImportFile([MarshalAs(UnmanagedType.BStr)] string strFilename);
        /// <summary>
        /// DispId 20 is decimal and sits between 0x13 (19) and 0x15 (21).
        /// </summary>
        [DispId(20), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void SetGlobalFocusedWindow(int hwndNew, int bInvalidateNew);
        [DispId(0x15), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJFieldsAutomation GetFields();
        /// <summary>
        /// Entry point to the IMJZonesAutomation collection declared above.
        /// </summary>
        [DispId(0x16), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJZonesAutomation GetZones();
        /// <summary>
        /// Returns an IMJFilesAutomation that the caller did not get from Search.
        /// </summary>
        [DispId(0x17), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJFilesAutomation CreateFiles();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x18)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJTaskAutomation GetTask([MarshalAs(UnmanagedType.BStr)] string strTask);
        [DispId(0x19), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJServicesAutomation GetServices();
        /// <summary>
        /// Both strings go out as BSTRs, and the call returns nothing.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1a)]
        public virtual extern void ReportEvent([MarshalAs(UnmanagedType.BStr)] string Name, [MarshalAs(UnmanagedType.BStr)] string Data);
        [DispId(0x1b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJPlaylistAutomation GetPlaylistByID(int nID);
        [DispId(0x1c), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void RegisterWindowWithRouter(int hwndRegister, int nRegisterState);
        [DispId(0x1d), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJCDDVDAutomation GetCDDVD();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(30)]
        public virtual extern int ProperlyMarshaled();
        /// <summary>
        /// The argument is marshaled as an IDispatch pointer, so the object passed must expose
        /// IDispatch to COM.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1f)]
        public virtual extern void SetGlobalSelectedFiles([MarshalAs(UnmanagedType.IDispatch)] object pdispFiles);
        [DispId(0x20), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int SkinThread(int nThreadID, int nSkin);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x21)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IMJViewItemAutomation GetViewItemEscaped([MarshalAs(UnmanagedType.BStr)] string strFullName);
        /// <summary>
        /// Both parameters are in/out BSTRs: C# requires the caller to assign both variables before
        /// the call, and the call can replace either one.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(0x22)]
        public virtual extern void GetLibrary([MarshalAs(UnmanagedType.BStr)] ref string Name, [MarshalAs(UnmanagedType.BStr)] ref string Path);
        [DispId(0x23), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int CreateInterface([MarshalAs(UnmanagedType.BStr)] string strName, [MarshalAs(UnmanagedType.BStr)] string strParam);
        [DispId(0x24), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void ImportFileBackground([MarshalAs(UnmanagedType.BStr)] string strFilename);
        /// <summary>
        /// The URL and post data go out as BSTRs, and the reply comes back as a managed string.
        /// </summary>
        [DispId(0x25), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string ProcessWebService([MarshalAs(UnmanagedType.BStr)] string strURL, [MarshalAs(UnmanagedType.BStr)] string strPostData);
        [DispId(0x26), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetLibraryBackup();
    }

    /// <summary>
    /// Despite the name, the values run 0 to 8 in sequence and the enum has no [Flags] attribute.
    /// Combining them bitwise gives other members, for example IMAGEFILE_IN_DATABASE |
    /// IMAGEFILE_IN_FILE is 1 | 2 = 3, which equals IMAGEFILE_THUMBNAIL_SMALL.
    /// </summary>
    public enum MJImageFileFlags {
        IMAGEFILE_DISPLAY = 0,
        IMAGEFILE_IN_DATABASE = 1,
        IMAGEFILE_IN_FILE = 2,
        IMAGEFILE_THUMBNAIL_SMALL = 3,
        IMAGEFILE_THUMBNAIL_MEDIUM = 4,
        IMAGEFILE_THUMBNAIL_LARGE = 5,
        IMAGEFILE_DISPLAY_NO_DEFAULT = 6,
        IMAGEFILE_DISPLAY_NO_DEFAULT_STANDARD_JPEG = 7,
        IMAGEFILE_THUMBNAIL_BINARY = 8
    }

    /// <summary>
    /// The numbers are set explicitly, so casting an int gives the same name whatever the member
    /// order. A cast from an int outside 0 to 3 does not fail, but it matches no name.
    /// </summary>
    public enum MJPlaybackStates {
        PLAYSTATE_STOPPED = 0,
        PLAYSTATE_PAUSED = 1,
        PLAYSTATE_PLAYING = 2,
        PLAYSTATE_WAITING = 3
    }
}
