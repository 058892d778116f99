// Declarations that the decompiled Module.cs uses and does not hold: the native types it names, as empty
// structs in their namespaces and nesting, and the rest of its partial class Module, as extern functions
// with the signatures of their calls and static fields of the types it reads. Nothing calls this module.
using System.Runtime.CompilerServices;
using System.Security;

internal partial class Module
{
	/// <summary>
	/// These four static fields start at 0, false, 0 and false, as all static fields do. Nothing in
	/// this file assigns them, so anything that reads them sees those values until some other
	/// member of the partial class Module writes them.
	/// </summary>
	public static uint rn;
	public static bool rf;
	public static float mt;
	public static bool m_bInitFailed;
	/// <summary>
	/// A raw pointer to an empty struct, so it starts null and the garbage collector neither tracks
	/// nor moves what it points to. It can only be read or set in an unsafe context, and
	/// dereferencing it yields no fields.
	/// </summary>
	public static unsafe ATL.CAtlModule* _pAtlModule;

	/// <summary>
	/// None of the externs below has a body. Unmanaged marks each as native code, PreserveSig keeps
	/// its signature exactly as declared so int results come back unchanged for the caller to test,
	/// and SuppressUnmanagedCodeSecurity lets calls skip the stack walk that checks permission to
	/// call unmanaged code.
	/// </summary>
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void aah(std.s._Sentry_base* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void aak(std.t._Sentry_base* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void akz(ATL.fe* p0, int p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void alc(ATL.ff* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int ahn(ATL._ATL_COM_MODULE70* p0, int p1, _GUID* p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int aho(ATL._ATL_COM_MODULE70* p0, int p1, _GUID* p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void aen(ATL.CAtlModule* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int ahd(ATL.CAtlModule* p0, sbyte* p1, int p2, ATL._ATL_REGMAP_ENTRY* p3);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int ahd(ATL.CAtlModule* p0, uint p1, int p2, ATL._ATL_REGMAP_ENTRY* p3);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int afx(ATL.CRegParser.CParseBuffer* p0, sbyte* p1, int p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void amh(ATL.fn* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void amm(ATL.fo* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void amq(ATL.fr* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void amt(ATL.fs* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe IUnknown** aiy(ATL.CComDynamicUnkArray* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void aqy(gh* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void anv(ATL.ff* p0, IUnknown* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int anx(ATL.fm* p0, sbyte** p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void aoh(ATL.fr* p0, int p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int apf(int p0, _GUID* p1, void** p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int apg(void* p0, _GUID* p1, void** p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void arc(ATL.go* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void ajz(CRentaNex* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void arv(ATL.gx* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static int ajk();
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int ajj(uint p0, char** p1);
}

/// <summary>
/// Every struct from here on is empty. C# gives an empty struct a size of 1, so sizeof reports 1
/// and pointer arithmetic on these pointers steps one byte, whatever size the matching native type
/// has.
/// </summary>
internal struct AFX_MAINTAIN_STATE2 { }
internal struct AFX_MODULE_STATE { }
internal struct AFX_MSGMAP { }
internal struct CArchive { }
internal struct CDSPWrapper { }
internal struct CDumpContext { }
internal struct CException { }
internal struct CMAN16eMAXApp { }
internal struct CObject { }
internal struct CPropHolder { }
internal struct CRSSCritSec { }
internal struct CRSSSyncObject { }
internal struct CRSSThread { }
internal struct CRentaNex { }
internal struct CWinApp { }
internal struct HINSTANCE__ { }
internal struct HKEY__ { }
internal struct HRSRC__ { }
internal struct ICatRegister { }
internal struct IClassFactory { }
internal struct IClassFactory2 { }
internal struct IConnectionPointContainer { }
internal struct IDispatch { }
internal struct IProvideClassInfo { }
internal struct IProvideClassInfo2 { }
internal struct IRSTask { }
internal struct IRegistrarBase { }
internal struct IRentaNex { }
internal struct ISupportErrorInfo { }
internal struct ITypeLib { }
/// <summary>
/// IUnknown appears here as IUnknown* and IUnknown**. Only its address is ever used, since it has
/// nothing to read.
/// </summary>
internal struct IUnknown { }
internal struct _FILETIME { }
/// <summary>
/// _GUID is taken by ahn, aho, apf and apg only as _GUID*. Being empty, its contents cannot be
/// built or read in C#, only its address passed on.
/// </summary>
internal struct _GUID { }
internal struct _IRentaNex { }
internal struct _OSVERSIONINFOA { }
internal struct _RTL_CRITICAL_SECTION { }
internal struct _SECURITY_ATTRIBUTES { }
internal struct _s__ThrowInfo { }
internal struct af { }
internal struct ag { }
internal struct ao { }
internal struct bad_cast { }
internal struct complex32_s { }
internal struct fc { }
internal struct gh { }
internal struct tagVARIANT { }


namespace ATL
{
	internal struct CAtlBaseModule { }
	internal struct CAtlComModule { }
	internal struct CAtlModule { }
	internal struct CComAutoCriticalSection { }
	internal struct CComBSTR { }
	internal struct CComCriticalSection { }
	internal struct CComDynamicUnkArray { }
	internal struct CComFakeCriticalSection { }
	internal struct CComModule { }
	internal struct CComObjectRootBase { }
	/// <summary>
	/// CComTypeInfoHolder carries no fields. It exists here so that stringdispid has the qualified
	/// name ATL.CComTypeInfoHolder.stringdispid.
	/// </summary>
	internal struct CComTypeInfoHolder
	{
		internal struct stringdispid { }
	}
	internal struct CComVariant { }
	internal struct CExpansionVector { }
	internal struct CFileTimeSpan { }
	internal struct CHandle { }
	internal struct CRegKey { }
	internal struct CRegObject { }
	/// <summary>
	/// CRegParser likewise only gives CParseBuffer its qualified name, which afx depends on.
	/// </summary>
	internal struct CRegParser
	{
		internal struct CParseBuffer { }
	}
	internal struct _ATL_CATMAP_ENTRY { }
	internal struct _ATL_COM_MODULE70 { }
	internal struct _ATL_MODULE70 { }
	internal struct _ATL_REGMAP_ENTRY { }
	namespace _ATL_SAFE_ALLOCA_IMPL
	{
		internal struct cz
		{
			internal struct CAtlSafeAllocBufferNode { }
		}
	}
	internal struct _ATL_WIN_MODULE70 { }
	internal struct da { }
	internal struct db { }
	internal struct dd { }
	internal struct dg { }
	internal struct dh { }
	internal struct di { }
	internal struct dn { }
	internal struct dt { }
	internal struct dx { }
	internal struct dy { }
	internal struct eh { }
	internal struct ek { }
	internal struct el { }
	internal struct eo { }
	internal struct er { }
	internal struct es { }
	internal struct ey { }
	internal struct ez { }
	internal struct fa { }
	internal struct fb { }
	internal struct fe { }
	internal struct ff { }
	internal struct fi { }
	/// <summary>
	/// fm nests gm and gn, giving them the names ATL.fm.gm and ATL.fm.gn. anx takes an ATL.fm*.
	/// </summary>
	internal struct fm
	{
		internal struct gm { }
		internal struct gn { }
	}
	internal struct fn { }
	internal struct fo { }
	internal struct fr { }
	internal struct fs { }
	internal struct gf { }
	internal struct gg { }
	internal struct go { }
	internal struct gp { }
	internal struct gq { }
	internal struct gr { }
	internal struct gs { }
	internal struct gt { }
	internal struct gu { }
	internal struct gv { }
	internal struct gw { }
	internal struct gx { }
	internal struct hb { }
	internal struct hc { }
}

namespace std
{
	internal struct _Lockit { }
	internal struct bn { }
	internal struct bp { }
	internal struct bw { }
	internal struct cc { }
	internal struct cd { }
	internal struct cl { }
	internal struct e { }
	internal struct g { }
	internal struct gi { }
	internal struct gj { }
	internal struct i { }
	internal struct ios_base { }
	/// <summary>
	/// facet and id are nested inside locale, so their names are std.locale.facet and
	/// std.locale.id.
	/// </summary>
	internal struct locale
	{
		internal struct facet { }
		internal struct id { }
	}
	internal struct m { }
	internal struct n { }
	/// <summary>
	/// q, r, s and t each nest their own sentry, and these are four unrelated types despite the
	/// shared name. s and t also nest the two _Sentry_base types taken by aah and aak.
	/// </summary>
	internal struct q
	{
		internal struct sentry { }
	}
	internal struct r
	{
		internal struct sentry { }
	}
	internal struct s
	{
		internal struct _Sentry_base { }
		internal struct sentry { }
	}
	internal struct t
	{
		internal struct _Sentry_base { }
		internal struct sentry { }
	}
}
