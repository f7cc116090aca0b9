/*
 * Declares managed views of late-bound COM automation interfaces, so .NET code can drive a COM
 * server's mixer, playback, playlists, schemes, services, tasks, version data and view tree. Each
 * interface is marked ComImport and InterfaceIsIDispatch, so a call goes through IDispatch::Invoke
 * with the member's DispId, not through a vtable slot. The interfaces hand each other out: the
 * playlists object returns playlist objects, and several types return IMJFilesAutomation
 * collections or further instances of their own type. No state is kept on the managed side; each
 * property read or write reaches the COM object.
 */
namespace mediacenter
{
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;

	/// <summary>
	/// The Guid is the interface ID used when a COM object is cast to this type, so it must match
	/// the server's. Changing it makes the cast fail at runtime.
	/// </summary>
	[ComImport, Guid("190D8BCA-0030-4A94-9664-4011B4BC96E5"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
	public interface IMJMixerAutomation
	{
		/// <summary>
		/// Dispatch goes by DispId, not by member order. Members can be moved within the interface,
		/// but each DispId must keep matching the server's.
		/// </summary>
		[DispId(1)]
		int Volume { [DispId(1), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(1), MethodImpl(MethodImplOptions.InternalCall)] set; }
		[DispId(2)]
		int Balance { [DispId(2), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(2), MethodImpl(MethodImplOptions.InternalCall)] set; }
		[DispId(3)]
		bool Mute { [DispId(3), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(3), MethodImpl(MethodImplOptions.InternalCall)] set; }
		[DispId(4)]
		bool EQOn { [DispId(4), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(4), MethodImpl(MethodImplOptions.InternalCall)] set; }
		/// <summary>
		/// Band number and value are passed through as plain ints. Their valid ranges are whatever
		/// the COM object accepts, since nothing is checked here.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(5)]
		void SetEQBand(int nBand, int nValue);
		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
		int GetEQBand(int nBand);
		/// <summary>
		/// Both arguments are ints rather than bool, so they travel as integer variants and the
		/// server reads them as flags.
		/// </summary>
		[DispId(7)]
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
		void UpdateEQSettings(int bUpdatePlayer, int bUpdateMiniMe);
		[DispId(8)]
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
		void ShowDSP();
	}
	[ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("64057145-18D3-494A-AA34-303985B834D8")]
	public interface IMJPlaybackAutomation
	{
		[DispId(1)]
		MJPlaybackStates State { [DispId(1), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(1), MethodImpl(MethodImplOptions.InternalCall)] set; }
		[DispId(2)]
		int Bitrate { [DispId(2), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(2), MethodImpl(MethodImplOptions.InternalCall)] set; }
		[DispId(3)]
		int Position { [DispId(3), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(3), MethodImpl(MethodImplOptions.InternalCall)] set; }
		[DispId(4)]
		int Duration { [DispId(4), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(4), MethodImpl(MethodImplOptions.InternalCall)] set; }
		[DispId(5)]
		int Channels { [DispId(5), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(5), MethodImpl(MethodImplOptions.InternalCall)] set; }
		[DispId(6)]
		int Samplerate { [DispId(6), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(6), MethodImpl(MethodImplOptions.InternalCall)] set; }
		[DispId(7)]
		int Bitspersample { [DispId(7), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(7), MethodImpl(MethodImplOptions.InternalCall)] set; }
		[DispId(8)]
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
		void Pause();
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(9)]
		void Stop();
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(10)]
		void Next();
		[DispId(11)]
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
		void Previous();
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(12)]
		void FastForward();
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(13)]
		void Rewind();
		[DispId(14)]
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
		bool IsBuffering();
		[DispId(15)]
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
		void Play();
		[DispId(16)]
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
		bool IsVideo();
	}
	[ComImport, Guid("019514D4-0444-488A-9446-C4EC179D8149"), TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface IMJPlaylistAutomation
	{
		[DispId(1)]
		string Name { [DispId(1), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(1), MethodImpl(MethodImplOptions.InternalCall)] set; }
		[DispId(2)]
		string Path { [DispId(2), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(2), MethodImpl(MethodImplOptions.InternalCall)] set; }
		/// <summary>
		/// The returned interface is wrapped in a runtime callable wrapper that keeps the COM
		/// object alive while it is referenced.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(3)]
		[return: MarshalAs(UnmanagedType.Interface)]
		IMJFilesAutomation GetFiles();
		/// <summary>
		/// The string is marshaled as a BSTR. The position argument is handed over unchanged for
		/// the server to interpret.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(4)]
		bool AddFile([MarshalAs(UnmanagedType.BStr)] string strFilename, int nPosition);
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(5)]
		bool RemoveFile([MarshalAs(UnmanagedType.BStr)] string strFilename);
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(6)]
		int GetID();
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(7)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string Get([MarshalAs(UnmanagedType.BStr)] string bstrProperty);
		[DispId(8)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Set([MarshalAs(UnmanagedType.BStr)] string strProperty, [MarshalAs(UnmanagedType.BStr)] string bstrValue);
		/// <summary>
		/// Passes a files collection back into the playlist as an interface pointer. The bool
		/// result reports what the server returned.
		/// </summary>
		[DispId(9)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		bool SetFiles([MarshalAs(UnmanagedType.Interface)] IMJFilesAutomation pFiles);
	}
	[ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("D1007EE5-8DBD-408B-A991-12F752B9713F"), TypeLibType(TypeLibTypeFlags.FDispatchable)]
	public interface IMJPlaylistsAutomation
	{
		/// <summary>
		/// The count together with GetPlaylist(int) allows enumerating playlists by index. Only the
		/// server decides which indices are valid.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
		int GetNumberPlaylists();
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(2)]
		[return: MarshalAs(UnmanagedType.Interface)]
		IMJPlaylistAutomation GetPlaylist(int nPlaylist);
		/// <summary>
		/// Path and Name are passed as two separate BSTRs. DeletePlaylist takes the same pair to
		/// identify a playlist.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(3)]
		[return: MarshalAs(UnmanagedType.Interface)]
		IMJPlaylistAutomation CreatePlaylist([MarshalAs(UnmanagedType.BStr)] string Path, [MarshalAs(UnmanagedType.BStr)] string Name);
		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
		bool DeletePlaylist([MarshalAs(UnmanagedType.BStr)] string strPath, [MarshalAs(UnmanagedType.BStr)] string strName);
		/// <summary>
		/// Adds three more BSTR arguments to the CreatePlaylist pair. All five are forwarded in
		/// this order, so their positions must match the server's parameter list.
		/// </summary>
		[DispId(5)]
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
		[return: MarshalAs(UnmanagedType.Interface)]
		IMJPlaylistAutomation CreateServicelist([MarshalAs(UnmanagedType.BStr)] string Path, [MarshalAs(UnmanagedType.BStr)] string Name, [MarshalAs(UnmanagedType.BStr)] string Service, [MarshalAs(UnmanagedType.BStr)] string ServiceID, [MarshalAs(UnmanagedType.BStr)] string ServiceData);
	}
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("9D25AC36-459C-4901-9347-69A6AA3A7B5A"), TypeLibType(TypeLibTypeFlags.FDispatchable), ComImport]
	public interface IMJSchemeAutomation
	{
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(1)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetName();
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(2)]
		int GetNumberSchemes();
		/// <summary>
		/// Returns another IMJSchemeAutomation, so schemes can be walked as a tree.
		/// GetNumberSchemes gives the child count and GetSchemeName gives a child's name without
		/// fetching the child object.
		/// </summary>
		[DispId(3)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		IMJSchemeAutomation GetScheme(int nScheme);
		[DispId(4)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		IMJFilesAutomation GetFiles();
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(5)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetSchemeName(int nScheme);
	}
	[ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("D6AF72ED-8FF6-482D-A528-F538FA8A35EB")]
	public interface IMJServiceAutomation
	{
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(1)]
		int Process([MarshalAs(UnmanagedType.BStr)] string bstrCurrentURL, [MarshalAs(UnmanagedType.BStr)] string bstrNewURL, [MarshalAs(UnmanagedType.BStr)] string bstrPostData);
		/// <summary>
		/// vFileDisp is marshaled as a VARIANT, so any automation-compatible object or value can be
		/// passed. bstrResult is by-reference, so the caller's string is replaced with whatever the
		/// server writes back.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
		int Execute([MarshalAs(UnmanagedType.BStr)] string bstrCommand, [MarshalAs(UnmanagedType.Struct)] object vFileDisp, [MarshalAs(UnmanagedType.BStr)] ref string bstrResult);
		[DispId(3), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object GetWebBrowserHTMLDocument();
	}
	[ComImport, Guid("D0827628-5D14-41C7-AB1D-939DB1A1F926"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
	public interface IMJServicesAutomation
	{
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(1)]
		bool GetLicense([MarshalAs(UnmanagedType.BStr)] string bstrFilename);
		/// <summary>
		/// Looks up a service by name and returns its automation interface. A failed lookup is
		/// reported in whatever way the server chooses.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
		[return: MarshalAs(UnmanagedType.Interface)]
		IMJServiceAutomation GetService([MarshalAs(UnmanagedType.BStr)] string bstrServiceName);
		[DispId(3)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		bool GetTryNonSilentLicenseAcquisition([MarshalAs(UnmanagedType.BStr)] string bstrFilename);
	}
	[ComImport, Guid("456DE072-E2F0-48E2-BD1B-EA59B7F4AD38"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
	public interface IMJTaskAutomation
	{
		/// <summary>
		/// Takes no arguments and returns nothing. Its whole effect is on the server side,
		/// triggered by a single Invoke of DispId 1.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
		void Pump();
	}
	[ComImport, Guid("3838BAA2-E5E7-49C5-872F-D58586BD9731"), TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface IMJVersionAutomation
	{
		/// <summary>
		/// Major, Minor and Build are separate int properties, and Version is a string. Each is
		/// fetched by its own Invoke call.
		/// </summary>
		[DispId(1)]
		int Major { [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] set; }
		[DispId(2)]
		int Minor { [MethodImpl(MethodImplOptions.InternalCall), DispId(2)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(2)] set; }
		[DispId(3)]
		int Build { [DispId(3), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(3), MethodImpl(MethodImplOptions.InternalCall)] set; }
		[DispId(4)]
		string Version { [DispId(4), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(4), MethodImpl(MethodImplOptions.InternalCall)] set; }
	}
	[ComImport, Guid("DFE830E1-9CC6-4E39-A882-790AEA62A52C"), TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface IMJViewItemAutomation
	{
		/// <summary>
		/// GetParent and GetChild both return IMJViewItemAutomation, so a caller can move up and
		/// down the view tree one level per call.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
		[return: MarshalAs(UnmanagedType.Interface)]
		IMJViewItemAutomation GetParent();
		/// <summary>
		/// Children are addressed by index. GetNumberChildren gives the count, and GetChildName,
		/// GetChildHasChildren and GetChildIsFolder answer for an index without creating the child
		/// object.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
		[return: MarshalAs(UnmanagedType.Interface)]
		IMJViewItemAutomation GetChild(int nIndex);
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(3)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetChildName(int nIndex);
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(4)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetName();
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(5)]
		[return: MarshalAs(UnmanagedType.Interface)]
		IMJFilesAutomation GetFiles();
		[DispId(6)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetFullName();
		[DispId(7)]
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
		int GetNumberChildren();
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(8)]
		void DoCommand(int nParam);
		[DispId(9)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		bool GetChildHasChildren(int nIndex);
		/// <summary>
		/// Takes a size and a maximum count and returns a single BSTR. Any splitting of several
		/// filenames is left to the caller.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(10)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetThumbnailFilenames(int nThumbnailSize, int nMaxCount);
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(11)]
		bool GetChildIsFolder(int nIndex);
		/// <summary>
		/// Returns bool, converted from the boolean variant the server returns through Invoke.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(12)]
		bool GetIsSearch();
	}
}
