/*
 * Binds native Win32, C runtime, COM automation, registry and C++ exception-runtime entry points,
 * along with many short-named native routines. It then implements helpers that work on native
 * records through raw pointers and fixed byte offsets. Several SpecialName methods set a record up
 * in place and return h; the matching release methods free, close or delete what those records
 * hold, so a record has to be set up before its accessors read it. Recurring patterns are
 * ownership moves that null the source slot, small-buffer records that switch from inline storage
 * to malloc above a size limit, growable parallel key and value arrays, cursor-based enumerators,
 * and critical-section wrappers whose failures become HRESULTs or are thrown through AtlThrowImpl.
 * Static fields such as _pAtlModule, m_bInitFailed and the rn/rf pair hold state shared across
 * calls.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security;

internal partial class Module
{
	/// <summary>
	/// The extern declarations in this class have no managed body. PreserveSig with Unmanaged binds
	/// each one to native code and passes its return value back unchanged.
	/// SuppressUnmanagedCodeSecurity skips the code-access permission check that would otherwise
	/// run on every call.
	/// </summary>
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int ResetEvent(void* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe uint WaitForSingleObject(void* p0, uint p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int SetEvent(void* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void atn(std.bn* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.bn* ato(std.cc* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void atp(std.bp* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.bp* atq(std.cd* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void atr(std.bn* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void ats(std.bp* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void att(std._Lockit* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void atu(std.locale.facet* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void atv(std.locale.facet* p0);
	/// <summary>
	/// The C++ exception-runtime entries here and the __Cxx* ones further down take raw pointers to
	/// exception records and throw descriptors. Callers must pass native memory laid out the way
	/// that runtime expects.
	/// </summary>
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void _CxxThrowException(void* p0, _s__ThrowInfo* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity, SpecialName]
	public extern static unsafe bad_cast* atw(bad_cast* p0, sbyte* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe uint atx(std.locale.facet** p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.locale.facet* aty(std.locale* p0, uint p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe uint atz(std.locale.id* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity, SpecialName]
	public extern static unsafe std._Lockit* aua(std._Lockit* p0, int p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe uint aub(std.locale.facet** p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void auc(std.i* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.i* aud(std.i* p0, std.i* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity, SpecialName]
	public extern static unsafe std.i* aue(std.i* p0, std.i* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity, SpecialName]
	public extern static unsafe std.i* aue(std.i* p0, sbyte* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity, SpecialName]
	public extern static unsafe std.i* aue(std.i* p0, uint p1, sbyte p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.i* aud(std.i* p0, sbyte* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.i* aud(std.i* p0, sbyte p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void auf(std.bw* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.bw* aug(std.bw* p0, std.bw* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity, SpecialName]
	public extern static unsafe std.bw* auh(std.bw* p0, std.bw* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity, SpecialName]
	public extern static unsafe std.bw* auh(std.bw* p0, char* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity, SpecialName]
	public extern static unsafe std.bw* auh(std.bw* p0, uint p1, char p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.bw* aug(std.bw* p0, char* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.bw* aug(std.bw* p0, char p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void aui(ao* p0, uint p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void auj(std.cl* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe sbyte* auk(std.i* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.i* aul(std.cl* p0, std.i* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.q* aum(std.q* p0, sbyte* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.q* aun(std.q* p0, int p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void axh(std.cl* p0, std.i* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity, SpecialName]
	public extern static unsafe std.cl* auo(std.cl* p0, int p1, int p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void aup(af* p0, uint p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void auq(ag* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void aur(ag* p0, uint p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.q* aun(std.q* p0, bool p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.q* aun(std.q* p0, void* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.q* aun(std.q* p0, uint p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.q* aun(std.q* p0, float p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.q* aun(std.q* p0, double p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void __CxxUnregisterExceptionObject(void* p0, int p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int __CxxRegisterExceptionObject(void* p0, void* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static int _finite(double p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static int __CxxQueryExceptionSize();
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int __CxxDetectRethrow(void* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int __CxxExceptionFilter(void* p0, void* p1, int p2, void* p3);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void* CreateEventA(_SECURITY_ATTRIBUTES* p0, int p1, int p2, sbyte* p3);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int CloseHandle(void* p0);
	/// <summary>
	/// The native side returns a one-byte boolean, so the return value is marshalled as U1. The
	/// same attribute is used on the other bool-returning externs.
	/// </summary>
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	[return: MarshalAs(UnmanagedType.U1)]
	public extern static unsafe bool aus(std.s* p0, bool p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	[return: MarshalAs(UnmanagedType.U1)]
	public extern static unsafe bool aut(std.t* p0, bool p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int auu(std.ios_base* p0, int p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void auv(std.cc* p0, int p1, bool p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int auw(std.bn* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.i* aux(std.i* p0, uint p1, sbyte p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe sbyte auy(int* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	[return: MarshalAs(UnmanagedType.U1)]
	public extern static unsafe bool auz(std.m* p0, short p1, sbyte p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	[return: MarshalAs(UnmanagedType.U1)]
	public extern static unsafe bool ava(int* p0, int* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int avb(std.bn* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe uint avc(std.i* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int auu(std.ios_base* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.i* avd(std.i* p0, uint p1, uint p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void ave(std.locale* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.locale* avf(std.ios_base* p0, std.locale* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe uint avg(std.i* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int avh(std.bn* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int avi(sbyte* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe sbyte* avj(std.i* p0, uint p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe sbyte avk(std.cc* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int avl(std.bn* p0, sbyte p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int avm(std.ios_base* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void avn(std.cd* p0, int p1, bool p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe ushort avo(std.bp* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.bw* avp(std.bw* p0, uint p1, char p2);
	/// <summary>
	/// U2 marshals the returned char as a 16-bit unsigned value, matching the UTF-16 units used
	/// elsewhere in this class.
	/// </summary>
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	[return: MarshalAs(UnmanagedType.U2)]
	public extern static unsafe char avq(ushort* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	[return: MarshalAs(UnmanagedType.U1)]
	public extern static unsafe bool avr(std.n* p0, short p1, char p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	[return: MarshalAs(UnmanagedType.U1)]
	public extern static unsafe bool avs(ushort* p0, ushort* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe ushort avt(std.bp* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe uint avu(std.bw* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.bw* avv(std.bw* p0, uint p1, uint p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe uint avw(std.bw* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe ushort avx(std.bp* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe ushort avy(char* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe char* avz(std.bw* p0, uint p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	[return: MarshalAs(UnmanagedType.U2)]
	public extern static unsafe char awa(std.cd* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe ushort awb(std.bp* p0, char p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe sbyte awc(std.cc* p0, sbyte p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	[return: MarshalAs(UnmanagedType.U2)]
	public extern static unsafe char awd(std.cd* p0, sbyte p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static double pow(double p0, double p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe AFX_MSGMAP* awe();
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int memcmp(void* p0, void* p1, uint p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void* malloc(uint p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void free(void* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static int _resetstkoflw();
	/// <summary>
	/// InterlockedExchangePointer and acn route their pointer swaps through this 32-bit exchange by
	/// casting the pointer slot to int*.
	/// </summary>
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int InterlockedExchange(int* p0, int p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static uint GetACP();
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int GetLocaleInfoA(uint p0, uint p1, sbyte* p2, int p3);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static uint GetThreadLocale();
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int GetVersionExA(_OSVERSIONINFOA* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int MultiByteToWideChar(uint p0, uint p1, sbyte* p2, int p3, char* p4, int p5);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int WideCharToMultiByte(uint p0, uint p1, char* p2, int p3, sbyte* p4, int p5, sbyte* p6, int* p7);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int lstrlenW(char* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void* memcpy(void* p0, void* p1, uint p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void RaiseException(uint p0, uint p1, uint p2, uint* p3);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static void AfxThrowOleException(int p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static void AfxThrowMemoryException();
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static uint GetLastError();
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void* memset(void* p0, int p1, uint p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void EnterCriticalSection(_RTL_CRITICAL_SECTION* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void LeaveCriticalSection(_RTL_CRITICAL_SECTION* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void InitializeCriticalSection(_RTL_CRITICAL_SECTION* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void DeleteCriticalSection(_RTL_CRITICAL_SECTION* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static uint GetVersion();
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int lstrcmpiA(sbyte* p0, sbyte* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe char* wcscpy(char* p0, char* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int lstrlenA(sbyte* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe sbyte* CharLowerA(sbyte* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe sbyte* CharUpperA(sbyte* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity, SpecialName]
	public extern static unsafe ATL.dd* awf(ATL.dd* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void SysFreeString(char* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe uint SysStringByteLen(char* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe char* SysAllocStringByteLen(sbyte* p0, uint p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int VariantCopy(tagVARIANT* p0, tagVARIANT* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int InterlockedIncrement(int* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int InterlockedDecrement(int* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int RegDeleteKeyA(HKEY__* p0, sbyte* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int RegDeleteValueA(HKEY__* p0, sbyte* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int RegCloseKey(HKEY__* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int RegCreateKeyExA(HKEY__* p0, sbyte* p1, uint p2, sbyte* p3, uint p4, uint p5, _SECURITY_ATTRIBUTES* p6, HKEY__** p7, uint* p8);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int RegOpenKeyExA(HKEY__* p0, sbyte* p1, uint p2, uint p3, HKEY__** p4);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int RegSetValueExA(HKEY__* p0, sbyte* p1, uint p2, uint p3, byte* p4, uint p5);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe sbyte* CharNextA(sbyte* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void* CoTaskMemAlloc(uint p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void CoTaskMemFree(void* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void* CoTaskMemRealloc(void* p0, uint p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int RegQueryInfoKeyA(HKEY__* p0, sbyte* p1, uint* p2, uint* p3, uint* p4, uint* p5, uint* p6, uint* p7, uint* p8, uint* p9, uint* p10, _FILETIME* p11);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void delete(void* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int _DllMainCRTStartup(void* p0, uint p1, void* p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static void Sleep(uint p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static uint GetCurrentThreadId();
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity, SpecialName]
	public extern static unsafe CRSSSyncObject* awg(CRSSSyncObject* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void awh(CRSSSyncObject* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void awi(void* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity, SpecialName]
	public extern static unsafe CWinApp* awj(CWinApp* p0, sbyte* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void awk(CWinApp* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int awl(CWinApp* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static int AfxDllCanUnloadNow();
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe AFX_MODULE_STATE* AfxGetStaticModuleState();
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity, SpecialName]
	public extern static unsafe AFX_MAINTAIN_STATE2* awm(AFX_MAINTAIN_STATE2* p0, AFX_MODULE_STATE* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void awn(CPropHolder* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int awo(CRentaNex* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int RegEnumKeyExA(HKEY__* p0, uint p1, sbyte* p2, uint* p3, uint* p4, sbyte* p5, uint* p6, _FILETIME* p7);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int UnregisterClassA(sbyte* p0, HINSTANCE__* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int awp(CWinApp* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.q* awq(std.q* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.q* awr(std.cc* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	[return: MarshalAs(UnmanagedType.U1)]
	public extern static unsafe bool aws(std.ios_base* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void awt(std.q* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	[return: MarshalAs(UnmanagedType.U1)]
	public extern static bool awu();
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.r* awv(std.r* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe std.r* aww(std.cd* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void awx(std.r* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int CoCreateInstance(_GUID* p0, IUnknown* p1, uint p2, _GUID* p3, void** p4);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int CompareStringA(uint p0, uint p1, sbyte* p2, int p3, sbyte* p4, int p5);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe sbyte* lstrcpynA(sbyte* p0, sbyte* p1, int p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe char* SysAllocString(char* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int LoadTypeLib(char* p0, ITypeLib** p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe sbyte* lstrcpyA(sbyte* p0, sbyte* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe sbyte* PathFindExtensionA(sbyte* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe uint GetModuleFileNameA(HINSTANCE__* p0, sbyte* p1, uint p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int UnRegisterTypeLib(_GUID* p0, ushort p1, ushort p2, uint p3, int p4);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int RegisterTypeLib(ITypeLib* p0, char* p1, char* p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe char* wcsncpy(char* p0, char* p1, uint p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe sbyte* lstrcatA(sbyte* p0, sbyte* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int StringFromGUID2(_GUID* p0, char* p1, int p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void* realloc(void* p0, uint p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void awy(CException* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void awz(CRSSThread* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe uint GetFileAttributesA(sbyte* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe byte* _mbsnbcat(byte* p0, byte* p1, uint p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe uint strlen(sbyte* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe uint GetEnvironmentVariableA(sbyte* p0, sbyte* p1, uint p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int lstrcmpA(sbyte* p0, sbyte* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int GetStringTypeExA(uint p0, uint p1, sbyte* p2, int p3, ushort* p4);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void* axa(uint p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int VarUI4FromStr(char* p0, uint p1, uint p2, uint* p3);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static int IsDBCSLeadByte(byte p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity, SpecialName]
	public extern static unsafe CRSSThread* axb(CRSSThread* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int axc(CRentaNex* p0, IRSTask** p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void axd(CRentaNex* p0);
	/// <summary>
	/// The @ prefix lets the C# keyword new serve as the method name. Like malloc, it returns a raw
	/// block that the caller must release.
	/// </summary>
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void* @new(uint p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int LoadRegTypeLib(_GUID* p0, ushort p1, ushort p2, uint p3, ITypeLib** p4);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe uint SysStringLen(char* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe int FreeLibrary(HINSTANCE__* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe uint SizeofResource(HINSTANCE__* p0, HRSRC__* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe void* LoadResource(HINSTANCE__* p0, HRSRC__* p1);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe HRSRC__* FindResourceA(HINSTANCE__* p0, sbyte* p1, sbyte* p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe HINSTANCE__* LoadLibraryExA(sbyte* p0, void* p1, uint p2);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static unsafe HINSTANCE__* GetModuleHandleA(sbyte* p0);
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static void axe();
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static void axf();
	[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.Unmanaged), SuppressUnmanagedCodeSecurity]
	public extern static void axg();
	/// <summary>
	/// Hands the sentry to aah as its _Sentry_base view. The cast applies no offset, so the base
	/// part must sit at the very start of the sentry record.
	/// </summary>
	public static unsafe void aaa(std.s.sentry* h)
	{
		aah((std.s._Sentry_base*)h);
	}

	/// <summary>
	/// Same forwarding as aaa, for the other sentry type, which goes to aak.
	/// </summary>
	public static unsafe void aab(std.t.sentry* h)
	{
		aak((std.t._Sentry_base*)h);
	}

	/// <summary>
	/// Computes 10 to the power of -10 in double precision through the native pow, then stores the
	/// result in mt.
	/// </summary>
	public static void aac()
	{
		float num;
		// The cast rounds the double to the nearest float, so mt receives about 1e-10 with
		// single-precision accuracy rather than the exact double.
		num = (float)pow(10.0, -10.0);
		mt = num;
	}

	/// <summary>
	/// Takes a second record but copies nothing from it and only returns h. A chained assignment
	/// through this method therefore leaves the left operand unchanged.
	/// </summary>
	[SpecialName]
	public static unsafe std.e* aad(std.e* h, std.e* p1)
	{
		return h;
	}

	[SpecialName]
	public static unsafe std.g* aae(std.g* h, std.g* p1)
	{
		return h;
	}

	/// <summary>
	/// Reads the single byte at offset 4 of the sentry. Any non-zero byte counts as true, so 1 and
	/// 255 both report true.
	/// </summary>
	[return: MarshalAs(UnmanagedType.U1)]
	public static unsafe bool aag(std.s.sentry* h)
	{
		return *((byte*)h + 4) != 0;
	}

	[return: MarshalAs(UnmanagedType.U1)]
	public static unsafe bool aaj(std.t.sentry* h)
	{
		return *((byte*)h + 4) != 0;
	}

	/// <summary>
	/// Reads the 32-bit value at byte offset 16 and reinterprets it as unsigned, so a stored -1
	/// comes back as 4294967295.
	/// </summary>
	public static unsafe uint aal(ao* h)
	{
		return (uint)*(int*)((byte*)h + 16);
	}

	/// <summary>
	/// Writes dwSize into offset 12 only when the int at offset 32 equals 1; with any other flag
	/// value the record is left unchanged. For example, flag 0 with a size of 256 does nothing.
	/// </summary>
	public static unsafe void aam(ao* h, uint dwSize)
	{
		if (1 == *(int*)((byte*)h + 32))
		{
			*(int*)((byte*)h + 12) = (int)dwSize;
		}
	}

	/// <summary>
	/// Returns the pointer stored at byte offset 4, typed as complex32_s*. Ownership stays with the
	/// record.
	/// </summary>
	public static unsafe complex32_s* aan(ao* h)
	{
		return *(complex32_s**)((byte*)h + 4);
	}

	/// <summary>
	/// Same guarded write as aam: dwSize goes to offset 12 only if the int at offset 32 is exactly
	/// 1.
	/// </summary>
	public static unsafe void aao(af* h, uint dwSize)
	{
		if (1 == *(int*)((byte*)h + 32))
		{
			*(int*)((byte*)h + 12) = (int)dwSize;
		}
	}

	/// <summary>
	/// Returns the float buffer pointer kept at offset 4 without copying it.
	/// </summary>
	public static unsafe float* aap(af* h)
	{
		return *(float**)((byte*)h + 4);
	}

	public static unsafe uint aaq(ag* h)
	{
		return (uint)*(int*)((byte*)h + 16);
	}

	/// <summary>
	/// Same flag-guarded size write as aam and aao, for this record type.
	/// </summary>
	public static unsafe void aar(ag* h, uint dwSize)
	{
		if (1 == *(int*)((byte*)h + 32))
		{
			*(int*)((byte*)h + 12) = (int)dwSize;
		}
	}

	/// <summary>
	/// Reads the int at offset 20, next to the one aaq reads at 16, and returns it as unsigned.
	/// </summary>
	public static unsafe uint aas(ag* h)
	{
		return (uint)*(int*)((byte*)h + 20);
	}

	public static unsafe int* aat(ag* h)
	{
		return *(int**)((byte*)h + 4);
	}

	/// <summary>
	/// Compares the 16-byte GUIDs as four 32-bit words and stops at the first word that differs. It
	/// returns 1 or 0 as a BOOL-style int instead of a bool.
	/// </summary>
	public static unsafe int InlineIsEqualGUID(_GUID* rguid1, _GUID* rguid2)
	{
		return (*(int*)rguid1 == *(int*)rguid2 && *(int*)((byte*)rguid1 + 4) == *(int*)((byte*)rguid2 + 4) && *(int*)((byte*)rguid1 + 8) == *(int*)((byte*)rguid2 + 8) && *(int*)((byte*)rguid1 + 12) == *(int*)((byte*)rguid2 + 12)) ? 1 : 0;
	}

	/// <summary>
	/// Gives the same 1-or-0 answer as InlineIsEqualGUID, computed with memcmp over all 16 bytes.
	/// </summary>
	public static unsafe int IsEqualGUID(_GUID* rguid1, _GUID* rguid2)
	{
		return memcmp(rguid1, rguid2, 16u) == 0 ? 1 : 0;
	}

	/// <summary>
	/// Thin wrappers over the C runtime heap. A block from abt must go back through abu or free,
	/// not through delete or CoTaskMemFree.
	/// </summary>
	public static unsafe void* abt(uint nBytes)
	{
		return malloc(nBytes);
	}

	public static unsafe void abu(void* p)
	{
		free(p);
	}

	/// <summary>
	/// The slot and the new value both pass through int, so the swap covers the 4 bytes at pp. The
	/// previous contents come back cast to a pointer.
	/// </summary>
	public static unsafe void* InterlockedExchangePointer(void** pp, void* pNew)
	{
		return (void*)InterlockedExchange((int*)pp, (int)pNew);
	}

	/// <summary>
	/// Returns the constant 3 and reads no state.
	/// </summary>
	public static uint abx()
	{
		return 3u;
	}

	/// <summary>
	/// Counts UTF-16 units before the terminator, not bytes. For example, "abc" gives 3.
	/// </summary>
	public static unsafe int ocslen(char* x)
	{
		return lstrlenW(x);
	}

	public static unsafe char* ocscpy(char* dest, char* src)
	{
		// The byte count is length*2+2, which carries the terminator along. For "ab" that is 2*2+2
		// = 6 bytes, so dest must have room for at least that many.
		return (char*)memcpy(dest, src, (uint)(lstrlenW(src) * 2 + 2));
	}

	/// <summary>
	/// Steps one UTF-16 unit forward but stays on the terminator. Repeated calls at the end of a
	/// string keep returning the same pointer instead of walking past it.
	/// </summary>
	public static unsafe char* CharNextO(char* lp)
	{
		return (*lp != 0) ? (lp + 1) : lp;
	}

	/// <summary>
	/// Passes no argument array, so the raised exception carries zero parameters.
	/// </summary>
	public static unsafe void AtlRaiseException(uint dwExceptionCode, uint dwExceptionFlags)
	{
		RaiseException(dwExceptionCode, dwExceptionFlags, 0u, null);
	}

	/// <summary>
	/// Sends -2147024882 to AfxThrowMemoryException. Every other value goes to AfxThrowOleException
	/// with hr unchanged, including 0 and positive codes.
	/// </summary>
	public static void AtlThrowImpl(int hr)
	{
		if (hr == -2147024882)
		{
			AfxThrowMemoryException();
		}
		AfxThrowOleException(hr);
	}

	/// <summary>
	/// Converts the thread's last error the same way AtlHresultFromLastError does, then hands it to
	/// AtlThrowImpl instead of returning it.
	/// </summary>
	public static void AtlThrowLastWin32()
	{
		uint code;
		code = GetLastError();
		uint dwErr;
		// Values that are zero or negative as int pass through untouched. A positive code keeps
		// its low 16 bits and gains 0x80070000; for example, 5 becomes 0x80070005, which is
		// -2147024891. A last error of 0 stays 0 and still reaches AtlThrowImpl, which passes it
		// on to AfxThrowOleException.
		if ((int)code <= 0)
		{
			dwErr = code;
		}
		else
		{
			dwErr = (code & 0xFFFFu) | 0x80070000u;
		}
		AtlThrowImpl((int)dwErr);
	}

	/// <summary>
	/// Only zeroes the 24 bytes of the section and does not initialise it. acg has to run before
	/// ace or acf use the section.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.CComCriticalSection* acd(ATL.CComCriticalSection* h)
	{
		memset((void*)h, 0, 24u);
		return h;
	}

	/// <summary>
	/// Enters the critical section and always reports 0, so callers cannot observe failure through
	/// the return value.
	/// </summary>
	public static unsafe int ace(ATL.CComCriticalSection* h)
	{
		EnterCriticalSection((_RTL_CRITICAL_SECTION*)h);
		return 0;
	}

	/// <summary>
	/// Leaves the section that ace entered, again always returning 0. Enter and leave calls must
	/// pair up on the same thread.
	/// </summary>
	public static unsafe int acf(ATL.CComCriticalSection* h)
	{
		LeaveCriticalSection((_RTL_CRITICAL_SECTION*)h);
		return 0;
	}

	/// <summary>
	/// Turns a structured exception raised while initialising the section into an HRESULT, so
	/// callers get a code instead of an unwinding exception. A return of 0 means the section is
	/// ready for use.
	/// </summary>
	public static unsafe int acg(ATL.CComCriticalSection* h)
	{
		int hRes;
		hRes = 0;
		try
		{
			InitializeCriticalSection((_RTL_CRITICAL_SECTION*)h);
		}
		catch
		{
			// Marshal.GetExceptionCode reads the code of the exception being handled. -1073741801
			// becomes -2147024882, the value AtlThrowImpl routes to a memory exception; any other
			// code becomes -2147467259.
			if (-1073741801 == Marshal.GetExceptionCode())
			{
				hRes = -2147024882;
			}
			else
			{
				hRes = -2147467259;
			}
		}
		return hRes;
	}

	/// <summary>
	/// Deletes the section without clearing its bytes. Running acg again is the only way to make it
	/// usable once more.
	/// </summary>
	public static unsafe int ach(ATL.CComCriticalSection* h)
	{
		DeleteCriticalSection((_RTL_CRITICAL_SECTION*)h);
		return 0;
	}

	/// <summary>
	/// Unlike acd, this set-up routine both zeroes and initialises the section. A negative result
	/// from acg is thrown through AtlThrowImpl, so the method either returns a ready section or
	/// does not return normally.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.CComAutoCriticalSection* aci(ATL.CComAutoCriticalSection* h)
	{
		memset((void*)h, 0, 24u);
		int hr;
		hr = acg((ATL.CComCriticalSection*)h);
		if (hr < 0)
		{
			AtlThrowImpl(hr);
		}
		return h;
	}

	/// <summary>
	/// Releases the section that aci initialised. There is no guard, so calling it twice deletes
	/// the same section twice.
	/// </summary>
	public static unsafe void acj(ATL.CComAutoCriticalSection* h)
	{
		DeleteCriticalSection((_RTL_CRITICAL_SECTION*)h);
	}

	/// <summary>
	/// Both methods here touch nothing and return 0, so code written against the locking interface
	/// runs with no synchronisation at all.
	/// </summary>
	public static unsafe int ack(ATL.CComFakeCriticalSection* h)
	{
		return 0;
	}

	public static unsafe int acl(ATL.CComFakeCriticalSection* h)
	{
		return 0;
	}

	/// <summary>
	/// Returns the instance handle stored at offset 4 of the base-module record.
	/// </summary>
	public static unsafe HINSTANCE__* acm(ATL.CAtlBaseModule* h)
	{
		return *(HINSTANCE__**)((byte*)h + 4);
	}

	/// <summary>
	/// Chooses between two function pointers once per process state and publishes the choice into
	/// *ppThunk with an interlocked exchange.
	/// </summary>
	public static unsafe void acn(void** ppThunk, void* pfnWin9x, void* pfnNT)
	{
		// Bit 0 of rn marks that rf has already been computed, so GetVersion is called only on the
		// first pass and later calls reuse the cached rf.
		if (0u == (rn & 1u))
		{
			rn |= 1u;
			// rf is true when bit 31 of GetVersion's result is set. In that case pfnWin9x is
			// stored; otherwise pfnNT is stored.
			rf = ((GetVersion() >> 31) & 1u) != 0u;
		}
		void* result;
		if (rf)
		{
			result = pfnWin9x;
		}
		else
		{
			result = pfnNT;
		}
		InterlockedExchange((int*)ppThunk, (int)result);
	}

	/// <summary>
	/// Copies the 8-byte value from span into h as one long and returns h for chaining.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.CFileTimeSpan* adb(ATL.CFileTimeSpan* h, ATL.CFileTimeSpan* span)
	{
		*(long*)h = *(long*)span;
		return h;
	}

	/// <summary>
	/// The three methods that follow have empty bodies. Calling them leaves the object, archive and
	/// dump context untouched.
	/// </summary>
	public static unsafe void adc(CObject* h, CArchive* ar)
	{
	}

	public static unsafe void ade(CObject* h)
	{
	}

	public static unsafe void adf(CObject* h, CDumpContext* dc)
	{
	}

	/// <summary>
	/// Ignores arSrc. It only runs awf on the member at byte offset 20 of h and returns h.
	/// </summary>
	[SpecialName]
	public static unsafe CArchive* adg(CArchive* h, CArchive* arSrc)
	{
		awf((ATL.dd*)((byte*)h + 20));
		return h;
	}

	/// <summary>
	/// Copies nothing from dcSrc and returns h unchanged.
	/// </summary>
	[SpecialName]
	public static unsafe CDumpContext* adh(CDumpContext* h, CDumpContext* dcSrc)
	{
		return h;
	}

	/// <summary>
	/// Uses the same mapping as AtlThrowLastWin32 but returns the code instead of throwing. A last
	/// error of 0 yields 0, which callers read as success.
	/// </summary>
	public static int AtlHresultFromLastError()
	{
		uint code;
		code = GetLastError();
		uint dwErr;
		if ((int)code <= 0)
		{
			dwErr = code;
		}
		else
		{
			dwErr = (code & 0xFFFFu) | 0x80070000u;
		}
		return (int)dwErr;
	}

	/// <summary>
	/// Maps a Win32 error to an HRESULT. For example, 2 becomes 0x80070002, which is -2147024894. A
	/// value that is already negative as int, such as 0x80070005, passes through unchanged instead
	/// of being wrapped twice.
	/// </summary>
	public static int AtlHresultFromWin32(uint nError)
	{
		uint dwErr;
		if ((int)nError <= 0)
		{
			dwErr = nError;
		}
		else
		{
			dwErr = (nError & 0xFFFFu) | 0x80070000u;
		}
		return (int)dwErr;
	}

	/// <summary>
	/// Passes the first int of lp to akz through the fe view of h, then returns h.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.dg* adm(ATL.dg* h, ATL.dg* lp)
	{
		akz((ATL.fe*)h, *(int*)lp);
		return h;
	}

	/// <summary>
	/// Passes lp's interface pointer to alb, which forwards it to anv, and returns h.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.dh* adn(ATL.dh* h, ATL.dh* lp)
	{
		alb((ATL.di*)h, *(IUnknown**)lp);
		return h;
	}

	public static unsafe void ado(ATL.di* h)
	{
		alc((ATL.ff*)h);
	}

	/// <summary>
	/// Starts the wrapper with a null string pointer, which adu reports as empty.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.CComBSTR* adp(ATL.CComBSTR* h)
	{
		*(char**)h = null;
		return h;
	}

	/// <summary>
	/// Duplicates src through adt instead of sharing its pointer, so each wrapper frees its own
	/// copy in adq.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.CComBSTR* adp(ATL.CComBSTR* h, ATL.CComBSTR* src)
	{
		char* pszCopy;
		pszCopy = adt(src);
		*(char**)h = pszCopy;
		// A null source legitimately yields null. Only a non-null source whose copy came back null
		// is treated as running out of memory and thrown.
		if (null != *(char**)src && null == pszCopy)
		{
			AtlThrowImpl(-2147024882);
		}
		return h;
	}

	/// <summary>
	/// Frees the held string but leaves the pointer in place, so the wrapper must not be read or
	/// freed again afterwards.
	/// </summary>
	public static unsafe void adq(ATL.CComBSTR* h)
	{
		SysFreeString(*(char**)h);
	}

	public static unsafe char* adr(ATL.CComBSTR* h)
	{
		return *(char**)h;
	}

	/// <summary>
	/// Returns the address of the held pointer so a callee can write a new string into it directly.
	/// Any string already held there is not freed first.
	/// </summary>
	public static unsafe char** ads(ATL.CComBSTR* h)
	{
		return (char**)h;
	}

	/// <summary>
	/// Copies by byte length rather than up to the first null, so embedded nulls and odd byte
	/// counts survive. A 3-character string has a byte length of 6 and gets a new 6-byte string; a
	/// null source returns null without allocating.
	/// </summary>
	public static unsafe char* adt(ATL.CComBSTR* h)
	{
		char* result;
		char* bstrTemp;
		uint len;
		bstrTemp = *(char**)h;
		if (null == bstrTemp)
		{
			result = null;
		}
		else
		{
			len = SysStringByteLen(bstrTemp);
			result = SysAllocStringByteLen((sbyte*)*(char**)h, len);
		}
		return result;
	}

	/// <summary>
	/// Reports true only when no string pointer is held. A zero-length string that has been
	/// allocated counts as not empty.
	/// </summary>
	[return: MarshalAs(UnmanagedType.U1)]
	public static unsafe bool adu(ATL.CComBSTR* h)
	{
		return null == *(char**)h;
	}

	/// <summary>
	/// Sets the type word to 0 before copying, so VariantCopy sees a destination it can clear
	/// instead of leftover bytes.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.CComVariant* adv(ATL.CComVariant* h, ATL.CComVariant* varSrc)
	{
		*(short*)h = 0;
		adx(h, (tagVARIANT*)varSrc);
		return h;
	}

	/// <summary>
	/// Returns VariantCopy's HRESULT directly and leaves h as VariantCopy left it on failure.
	/// </summary>
	public static unsafe int adw(ATL.CComVariant* h, tagVARIANT* pSrc)
	{
		return VariantCopy((tagVARIANT*)h, pSrc);
	}

	/// <summary>
	/// Does not report failure through a return value; a failing copy is recorded inside the
	/// variant itself.
	/// </summary>
	public static unsafe void adx(ATL.CComVariant* h, tagVARIANT* pSrc)
	{
		int hr;
		hr = VariantCopy((tagVARIANT*)h, pSrc);
		// On failure the type word is set to 10 and hr is stored at offset 8, so the failure code
		// travels with the variant instead of being lost.
		if (hr < 0)
		{
			*(short*)h = 10;
			*(int*)((byte*)h + 8) = hr;
		}
	}

	/// <summary>
	/// Converts the new count to unsigned under checked arithmetic. A count that goes negative,
	/// such as decrementing from 0 to -1, throws OverflowException instead of returning 4294967295.
	/// </summary>
	public static unsafe uint adz(int* p)
	{
		return checked((uint)InterlockedIncrement(p));
	}

	public static unsafe uint aea(int* p)
	{
		return checked((uint)InterlockedDecrement(p));
	}

	/// <summary>
	/// Transfers handle ownership: p takes h's handle and h is left null, so only one of the two
	/// wrappers holds the handle when they are closed or destroyed.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.CHandle* aeb(ATL.CHandle* p, ATL.CHandle* h)
	{
		*(void**)p = null;
		void* x;
		x = *(void**)h;
		*(void**)h = null;
		*(void**)p = x;
		return p;
	}

	/// <summary>
	/// Overwrites the held handle without closing the previous one. Attaching over a live handle
	/// leaves that handle unreleased.
	/// </summary>
	public static unsafe void aec(ATL.CHandle* p, void* h)
	{
		*(void**)p = h;
	}

	/// <summary>
	/// Detaches the handle and returns it. From this point the caller is responsible for closing
	/// it.
	/// </summary>
	public static unsafe void* aed(ATL.CHandle* h)
	{
		void* m;
		m = *(void**)h;
		*(void**)h = null;
		return m;
	}

	/// <summary>
	/// Both methods here forward the module as its _ATL_COM_MODULE70 view, to ahn and aho
	/// respectively, with the flag and CLSID unchanged.
	/// </summary>
	public static unsafe int aee(ATL.CAtlComModule* h, int bRegTypeLib, _GUID* pCLSID)
	{
		return ahn((ATL._ATL_COM_MODULE70*)h, bRegTypeLib, pCLSID);
	}

	public static unsafe int aef(ATL.CAtlComModule* h, int bRegTypeLib, _GUID* pCLSID)
	{
		return aho((ATL._ATL_COM_MODULE70*)h, bRegTypeLib, pCLSID);
	}

	/// <summary>
	/// Zeroes the 24 bytes starting at offset 4 and the three ints of the array at offset 32. That
	/// array is the one AtlWinModuleTerm walks and aek frees.
	/// </summary>
	[SpecialName]
	public static unsafe ATL._ATL_WIN_MODULE70* aej(ATL._ATL_WIN_MODULE70* h)
	{
		memset((byte*)h + 4, 0, 24u);
		ATL._ATL_WIN_MODULE70* obj = (ATL._ATL_WIN_MODULE70*)((byte*)h + 32);
		*(int*)obj = 0;
		*(int*)((byte*)obj + 4) = 0;
		*(int*)((byte*)obj + 8) = 0;
		return h;
	}

	/// <summary>
	/// Frees the array at offset 32 through alg, which also resets its two ints at +4 and +8.
	/// </summary>
	public static unsafe void aek(ATL._ATL_WIN_MODULE70* h)
	{
		alg((ATL.fi*)((byte*)h + 32));
	}

	/// <summary>
	/// Sets up the module record. The size field is 36, the lock count at offset 8 and the field at
	/// 12 start at zero, and the instance is stored in _pAtlModule. If the critical section at
	/// offset 16 fails to initialise, only the flag m_bInitFailed is set and construction still
	/// completes.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.CAtlModule* aem(ATL.CAtlModule* h)
	{
		// The module descriptor starts 4 bytes into h, so the size field written next lands at
		// byte offset 4 of h.
		ATL.CAtlModule* moduleInfo;
		moduleInfo = (ATL.CAtlModule*)((byte*)h + 4);
		// aeu zeroes 24 bytes from offset 12 of the descriptor, which is bytes 16 through 39 of h.
		// That clears the critical section at offset 16 before acg initialises it.
		aeu((ATL._ATL_MODULE70*)moduleInfo);
		*(int*)moduleInfo = 36;
		*(int*)((byte*)h + 12) = 0;
		*(int*)((byte*)h + 8) = 0;
		// The global pointer is set before the section is initialised, so it refers to this module
		// even when initialisation fails and only m_bInitFailed is set.
		_pAtlModule = h;
		if (acg((ATL.CComCriticalSection*)((byte*)h + 16)) < 0)
		{
			m_bInitFailed = true;
		}
		*(int*)((byte*)h + 40) = 0;
		return h;
	}

	/// <summary>
	/// Forwards teardown to aen unchanged.
	/// </summary>
	public static unsafe void aeo(ATL.CAtlModule* h)
	{
		aen(h);
	}

	/// <summary>
	/// (int*)h + 2 is byte offset 8, the lock count that aem zeroed. The method returns the count
	/// after the interlocked increment.
	/// </summary>
	public static unsafe int aep(ATL.CAtlModule* h)
	{
		return InterlockedIncrement(checked((int*)h + 2));
	}

	/// <summary>
	/// Interlocked decrement of the same count at offset 8, returning the value after the change.
	/// </summary>
	public static unsafe int aeq(ATL.CAtlModule* h)
	{
		return InterlockedDecrement(checked((int*)h + 2));
	}

	/// <summary>
	/// Reads the count at offset 8 without any interlock, so the value may already be stale when it
	/// is used.
	/// </summary>
	public static unsafe int aer(ATL.CAtlModule* h)
	{
		return *(int*)((byte*)h + 8);
	}

	/// <summary>
	/// Copies a wide string while doubling each apostrophe (code 39), so "it's" becomes "it''s".
	/// lpDest needs room for up to twice the source length plus a terminator.
	/// </summary>
	public static unsafe void aet(char* lpDest, char* lp)
	{
		ushort ch;
		ch = *lp;
		while (ch != 0)
		{
			*(ushort*)lpDest = ch;
			lpDest++;
			if (*lp == 39)
			{
				*(ushort*)lpDest = 39;
				lpDest++;
			}
			lp++;
			ch = *lp;
		}
		*(ushort*)lpDest = 0;
	}

	/// <summary>
	/// Clears the 24 bytes from offset 12 and leaves the earlier fields, including the size at
	/// offset 0, to the caller.
	/// </summary>
	[SpecialName]
	public static unsafe ATL._ATL_MODULE70* aeu(ATL._ATL_MODULE70* h)
	{
		memset((byte*)h + 12, 0, 24u);
		return h;
	}

	/// <summary>
	/// Both overloads return the fixed failure -2147467259 without touching the registry or reading
	/// the map entries.
	/// </summary>
	public static unsafe int aew(ATL.CComModule* h, sbyte* lpszRes, int bRegister, ATL._ATL_REGMAP_ENTRY* pMapEntries)
	{
		return -2147467259;
	}

	public static unsafe int aew(ATL.CComModule* h, uint nResID, int bRegister, ATL._ATL_REGMAP_ENTRY* pMapEntries)
	{
		return -2147467259;
	}

	/// <summary>
	/// Both overloads forward to ahd on the CAtlModule view, keeping the resource identifier, flag
	/// and map entries as given.
	/// </summary>
	public static unsafe int aex(ATL.CComModule* h, sbyte* lpszRes, int bRegister, ATL._ATL_REGMAP_ENTRY* pMapEntries)
	{
		return ahd((ATL.CAtlModule*)h, lpszRes, bRegister, pMapEntries);
	}

	public static unsafe int aex(ATL.CComModule* h, uint nResID, int bRegister, ATL._ATL_REGMAP_ENTRY* pMapEntries)
	{
		return ahd((ATL.CAtlModule*)h, nResID, bRegister, pMapEntries);
	}

	/// <summary>
	/// Both methods here tear the module down through aen; they differ only in the type of h.
	/// </summary>
	public static unsafe void aez(ATL.dn* h)
	{
		aen((ATL.CAtlModule*)h);
	}

	public static unsafe void afa(ATL.CComModule* h)
	{
		aen((ATL.CAtlModule*)h);
	}

	/// <summary>
	/// The three overloads set up a key wrapper as empty, by taking over another wrapper's key, or
	/// by attaching a raw handle.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.CRegKey* afb(ATL.CRegKey* h)
	{
		*(HKEY__**)h = null;
		return h;
	}

	[SpecialName]
	public static unsafe ATL.CRegKey* afb(ATL.CRegKey* h, ATL.CRegKey* key)
	{
		*(HKEY__**)h = null;
		HKEY__* m_hKey;
		m_hKey = *(HKEY__**)key;
		*(HKEY__**)key = null;
		*(HKEY__**)h = m_hKey;
		return h;
	}

	[SpecialName]
	public static unsafe ATL.CRegKey* afb(ATL.CRegKey* h, HKEY__* hKey)
	{
		*(HKEY__**)h = hKey;
		return h;
	}

	/// <summary>
	/// Closes through afi, so a wrapper whose key was detached or moved away closes nothing.
	/// </summary>
	public static unsafe void afc(ATL.CRegKey* h)
	{
		afi(h);
	}

	public static unsafe HKEY__* afd(ATL.CRegKey* h)
	{
		return *(HKEY__**)h;
	}

	/// <summary>
	/// Detaches the key and returns it. After this the caller must close it.
	/// </summary>
	public static unsafe HKEY__* afe(ATL.CRegKey* h)
	{
		HKEY__* m_hKey;
		m_hKey = *(HKEY__**)h;
		*(HKEY__**)h = null;
		return m_hKey;
	}

	/// <summary>
	/// Overwrites the held key without closing it first, so attaching over an open key leaves that
	/// key open.
	/// </summary>
	public static unsafe void aff(ATL.CRegKey* h, HKEY__* hKey)
	{
		*(HKEY__**)h = hKey;
	}

	/// <summary>
	/// Returns the registry status code unchanged, with 0 meaning success. The subkey name is
	/// resolved relative to the held key.
	/// </summary>
	public static unsafe int afg(ATL.CRegKey* h, sbyte* lpszSubKey)
	{
		return RegDeleteKeyA(*(HKEY__**)h, lpszSubKey);
	}

	public static unsafe int afh(ATL.CRegKey* h, sbyte* lpszValue)
	{
		return RegDeleteValueA(*(HKEY__**)h, lpszValue);
	}

	/// <summary>
	/// After closing, the handle is nulled, so a second call finds null and returns 0 without
	/// calling RegCloseKey again.
	/// </summary>
	public static unsafe int afi(ATL.CRegKey* h)
	{
		int lRes;
		lRes = 0;
		HKEY__* hKey;
		hKey = *(HKEY__**)h;
		if (null != hKey)
		{
			lRes = RegCloseKey(hKey);
			*(HKEY__**)h = null;
		}
		return lRes;
	}

	public static unsafe int afm(ATL.CRegKey* h, sbyte* pszValueName, sbyte* pszValue, uint dwType)
	{
		// The size passed includes the terminator: "abc" is stored as 4 bytes. The value type is
		// whatever the caller passes in dwType.
		return RegSetValueExA(*(HKEY__**)h, pszValueName, 0u, dwType, (byte*)pszValue, (uint)(lstrlenA(pszValue) + 1));
	}

	/// <summary>
	/// Measures a sequence of null-terminated strings that ends with an empty one, and stores the
	/// whole block with value type 7.
	/// </summary>
	public static unsafe int afn(ATL.CRegKey* h, sbyte* pszValueName, sbyte* pszValue)
	{
		sbyte* pchSearch;
		uint nValueSize;
		nValueSize = 0u;
		pchSearch = pszValue;
		int len;
		// Each step adds one segment's length plus its terminator, and the loop stops after the
		// empty segment, whose length is 1. For "a\0bc\0\0" the lengths are 2, 3 and 1, giving 6
		// bytes.
		do
		{
			len = lstrlenA(pchSearch) + 1;
			pchSearch += len;
			nValueSize += (uint)len;
		}
		while (len != 1);
		return RegSetValueExA(*(HKEY__**)h, pszValueName, 0u, 7u, (byte*)pszValue, nValueSize);
	}

	/// <summary>
	/// Compares case-insensitively through lstrcmpiA, so "KEY" and "key" count as equal.
	/// </summary>
	[return: MarshalAs(UnmanagedType.U1)]
	public static unsafe bool afp(sbyte* k1, sbyte* k2)
	{
		return lstrcmpiA(k1, k2) == 0;
	}

	/// <summary>
	/// For every entry, hands both the key pointer and the value pointer to awi, then alq frees the
	/// two arrays and zeroes the count. The count is read from offset 8 on each pass.
	/// </summary>
	public static unsafe int afs(ATL.CExpansionVector* h)
	{
		for (int i = 0; i < *(int*)((byte*)h + 8); i++)
		{
			awi(*(void**)als((ATL.fm*)h, i));
			awi(*(void**)alt((ATL.fm*)h, i));
		}
		alq((ATL.fm*)h);
		return 0;
	}

	/// <summary>
	/// Returns the fixed failure -2147352567 whatever value is passed.
	/// </summary>
	public static unsafe int aft(ATL.CRegParser* h, uint __unnamed000)
	{
		return -2147352567;
	}

	/// <summary>
	/// Frees the buffer at offset 8 with CoTaskMemFree, so that buffer must come from the CoTaskMem
	/// allocator.
	/// </summary>
	public static unsafe void afw(ATL.CRegParser.CParseBuffer* h)
	{
		CoTaskMemFree(*(void**)((byte*)h + 8));
	}

	/// <summary>
	/// Measures one character with CharNextA, which covers one byte, or two for a double-byte lead,
	/// and appends exactly that many bytes through afx.
	/// </summary>
	public static unsafe int afy(ATL.CRegParser.CParseBuffer* h, sbyte* pch)
	{
		int nBytes;
		sbyte* x;
		x = CharNextA(pch);
		nBytes = (int)(x - pch);
		return afx(h, pch, nBytes);
	}

	/// <summary>
	/// Moves the buffer out to the caller and zeroes the pointer and the ints at offsets 0 and 4. A
	/// later afw then frees nothing, and the caller owns the returned string.
	/// </summary>
	public static unsafe sbyte* aga(ATL.CRegParser.CParseBuffer* h)
	{
		sbyte* pszResult;
		pszResult = *(sbyte**)((byte*)h + 8);
		*(int*)((byte*)h + 8) = 0;
		*(int*)h = 0;
		*(int*)((byte*)h + 4) = 0;
		return pszResult;
	}

	/// <summary>
	/// These three methods return fixed values and ignore their arguments. The first returns
	/// -2147467263 and leaves *p2 unwritten, so callers must not read it.
	/// </summary>
	public static unsafe int agb(ATL.CRegObject* h, _GUID* p1, void** p2)
	{
		return -2147467263;
	}

	public static unsafe uint agc(ATL.CRegObject* h)
	{
		return 1u;
	}

	public static unsafe uint agd(ATL.CRegObject* h)
	{
		return 0u;
	}

	/// <summary>
	/// Clears the vector that sits 4 bytes into the object, through afs.
	/// </summary>
	public static unsafe int agm(ATL.CRegObject* h)
	{
		return afs((ATL.CExpansionVector*)((byte*)h + 4));
	}

	/// <summary>
	/// Maps one hexadecimal digit to its value: '7' gives 7, 'C' gives 12 and 'f' gives 15. Any
	/// other character gives 0, so invalid input cannot be told apart from '0'.
	/// </summary>
	public static byte agp(sbyte ch)
	{
		byte result;
		if (ch >= 48 && ch <= 57)
		{
			result = (byte)(ch - 48);
		}
		else if (ch >= 65 && ch <= 70)
		{
			result = (byte)(ch - 65 + 10);
		}
		else if (ch >= 97 && ch <= 102)
		{
			result = (byte)(ch - 97 + 10);
		}
		else
		{
			result = 0;
		}
		return result;
	}

	/// <summary>
	/// Finds the first occurrence of ch, stepping with CharNextA, so a double-byte trail byte that
	/// happens to equal ch is never matched. A null input returns null, and so does searching for
	/// 0, because the loop stops at the terminator.
	/// </summary>
	public static unsafe sbyte* agr(sbyte* lpsz, sbyte ch)
	{
		sbyte* result;
		if (null == lpsz)
		{
			result = null;
		}
		else
		{
			result = null;
			sbyte ch2;
			ch2 = *lpsz;
			while (0 != ch2)
			{
				if (ch2 == ch)
				{
					result = lpsz;
					break;
				}
				lpsz = CharNextA(lpsz);
				ch2 = *lpsz;
			}
		}
		return result;
	}

	/// <summary>
	/// Stores the object pointer at offset 4 and zeroes the int at offset 0.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.CRegParser* ags(ATL.CRegParser* h, ATL.CRegObject* pRegObj)
	{
		*(ATL.CRegObject**)((byte*)h + 4) = pRegObj;
		*(int*)h = 0;
		return h;
	}

	/// <summary>
	/// Returns 1 for tab, line feed, carriage return and space, and 0 for every other byte,
	/// including other control characters.
	/// </summary>
	public static unsafe int agt(ATL.CRegParser* h, sbyte ch)
	{
		switch (ch)
		{
		case 9:
		case 10:
		case 13:
		case 32:
			return 1;
		default:
			return 0;
		}
	}

	[SpecialName]
	public static unsafe IRegistrarBase* ahf(IRegistrarBase* h)
	{
		return h;
	}

	/// <summary>
	/// Sets up an empty vector: key array, value array and count all zero, which is the state afs
	/// and alq leave behind.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.CExpansionVector* ahg(ATL.CExpansionVector* h)
	{
		*(int*)h = 0;
		*(int*)((byte*)h + 4) = 0;
		*(int*)((byte*)h + 8) = 0;
		return h;
	}

	[SpecialName]
	public static unsafe IUnknown* ahh(IUnknown* h)
	{
		return h;
	}

	/// <summary>
	/// Returns the length in UTF-16 units of the directory prefix, including the last separator.
	/// "C:\dir\file.txt" gives 7 and "C:file" gives 2; a name with no separator, or a null pointer,
	/// gives 0.
	/// </summary>
	public static unsafe uint AtlGetDirLen(char* lpszPathName)
	{
		uint result;
		if (null == lpszPathName)
		{
			result = 0u;
		}
		else
		{
			char* lpsz;
			lpsz = lpszPathName;
			char* lpszRemove;
			lpszRemove = lpszPathName;
			while (0 != *lpsz)
			{
				char* lpszNext;
				lpszNext = CharNextO(lpsz);
				switch (*lpsz)
				{
				case '\\':
				case '/':
				case ':':
					// lpszRemove is moved on every '\\', '/' or ':', so only the last separator
					// found decides the prefix length.
					lpszRemove = lpszNext;
					break;
				}
				lpsz = lpszNext;
			}
			result = (uint)(lpszRemove - lpszPathName);
		}
		return result;
	}

	public static unsafe void ahl(ATL.eh* h)
	{
		amh((ATL.fn*)h);
	}

	public static unsafe void ahq(ATL.ek* h)
	{
		amm((ATL.fo*)h);
	}

	/// <summary>
	/// Tears down a window-module record that has size field 44: it unregisters the classes it
	/// lists, frees the list, deletes the section and zeroes the size.
	/// </summary>
	public static unsafe int AtlWinModuleTerm(ATL._ATL_WIN_MODULE70* pWinModule, HINSTANCE__* hInst)
	{
		int result;
		if (null == pWinModule)
		{
			result = -2147024809;
		}
		else
		{
			uint cbSize;
			cbSize = (uint)*(int*)pWinModule;
			// A size of 0 means nothing is left to undo, so the call succeeds. A second call
			// therefore returns 0 without unregistering anything twice.
			if (0 == cbSize)
			{
				result = 0;
			}
			else if (44u != cbSize)
			{
				result = -2147024809;
			}
			else
			{
				ATL._ATL_WIN_MODULE70* pWin;
				pWin = (ATL._ATL_WIN_MODULE70*)((byte*)pWinModule + 32);
				for (int i = 0; i < *(int*)((byte*)pWinModule + 36); i++)
				{
					// Each list element is a 16-bit value passed in place of a class-name pointer.
					// alh bounds-checks the index against the count at offset 36.
					UnregisterClassA((sbyte*)*alh((ATL.fi*)pWin, i), hInst);
				}
				alg((ATL.fi*)((byte*)pWinModule + 32));
				DeleteCriticalSection((_RTL_CRITICAL_SECTION*)((byte*)pWinModule + 4));
				*(int*)pWinModule = 0;
				result = 0;
			}
		}
		return result;
	}

	/// <summary>
	/// Requires the caller to have written 44 into the size field beforehand; otherwise it fails
	/// with -2147024809 without touching the record.
	/// </summary>
	public static unsafe int AtlWinModuleInit(ATL._ATL_WIN_MODULE70* pWinModule)
	{
		int result;
		if (null == pWinModule)
		{
			result = -2147024809;
		}
		else if (44 != *(int*)pWinModule)
		{
			result = -2147024809;
		}
		else
		{
			*(int*)((byte*)pWinModule + 28) = 0;
			// Zeroes the int at offset 28 and returns acg's result, so a failed section
			// initialisation comes back as an HRESULT instead of being thrown.
			result = acg((ATL.CComCriticalSection*)((byte*)pWinModule + 4));
		}
		return result;
	}

	public static unsafe void aic(ATL.eo* h)
	{
		amq((ATL.fr*)h);
	}

	/// <summary>
	/// Zeroes the first int of the object. The two methods that follow ignore the object and always
	/// return 0.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.CComObjectRootBase* aid(ATL.CComObjectRootBase* h)
	{
		*(int*)h = 0;
		return h;
	}

	public static unsafe int aie(ATL.CComObjectRootBase* h)
	{
		return 0;
	}

	public static unsafe int aif(ATL.CComObjectRootBase* h)
	{
		return 0;
	}

	/// <summary>
	/// The empty methods here, and aih returning null, do nothing observable; callers get no work
	/// done and no error.
	/// </summary>
	public static void aig([MarshalAs(UnmanagedType.U1)] bool p0)
	{
	}

	public static unsafe ATL._ATL_CATMAP_ENTRY* aih()
	{
		return null;
	}

	public static unsafe void aii(ATL.CComObjectRootBase* h, void* p1)
	{
	}

	public static unsafe void aij(ATL.CComObjectRootBase* h)
	{
	}

	public static unsafe void aik(ATL.CComObjectRootBase* h)
	{
	}

	/// <summary>
	/// The section sits one int into the object ((int*)h + 1, byte offset 4), where ajq set it up.
	/// </summary>
	public static unsafe void ail(ATL.er* h)
	{
		ATL.er* m_crSec;
		m_crSec = (ATL.er*)checked((int*)h + 1);
		DeleteCriticalSection((_RTL_CRITICAL_SECTION*)m_crSec);
	}

	public static unsafe void ais(ATL.CComTypeInfoHolder.stringdispid* h)
	{
		SysFreeString(*(char**)h);
	}

	public static unsafe void ait(ATL.es* h)
	{
		amt((ATL.fs*)h);
	}

	/// <summary>
	/// Zeroes the count at offset 4 and the first slot. With a count below 2, that slot holds the
	/// single element inline instead of pointing to a heap array.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.CComDynamicUnkArray* aiu(ATL.CComDynamicUnkArray* h)
	{
		*(int*)((byte*)h + 4) = 0;
		*(int*)h = 0;
		return h;
	}

	/// <summary>
	/// Frees only when the count is above 1, because with 0 or 1 entries the first slot stores the
	/// element itself, not a malloc'd array.
	/// </summary>
	public static unsafe void aiv(ATL.CComDynamicUnkArray* h)
	{
		if (*(int*)((byte*)h + 4) > 1)
		{
			free(*(void**)h);
		}
	}

	/// <summary>
	/// Returns the 1-based position of the first slot equal to *ppFind; for example, a match in the
	/// second slot returns 2. A null ppFind, a null *ppFind or no match all return 0.
	/// </summary>
	public static unsafe uint aiw(ATL.CComDynamicUnkArray* h, IUnknown** ppFind)
	{
		if (null != ppFind)
		{
			IUnknown* lpunk;
			lpunk = *ppFind;
			if (null != lpunk)
			{
				uint dwRet;
				dwRet = 1u;
				IUnknown** ppunk;
				for (ppunk = aiy(h); ppunk < aiz(h); ppunk++)
				{
					if (lpunk == *ppunk)
					{
						return dwRet;
					}
					dwRet++;
				}
			}
		}
		return 0u;
	}

	/// <summary>
	/// Computes the end of the live entries. With a count below 2 it is h plus count slots, using
	/// the inline slot; otherwise it is the heap array plus count.
	/// </summary>
	public static unsafe IUnknown** aiz(ATL.CComDynamicUnkArray* h)
	{
		int count;
		count = *(int*)((byte*)h + 4);
		IUnknown** result;
		if (2 > count)
		{
			result = (IUnknown**)h + count;
		}
		else
		{
			result = *(IUnknown***)h + count;
		}
		return result;
	}

	/// <summary>
	/// Returns 1 and ignores its arguments.
	/// </summary>
	public static unsafe int ajc(CRSSSyncObject* h, int p1, int* p2)
	{
		return 1;
	}

	/// <summary>
	/// dwTimeout is ignored: the call blocks until it enters the section at int index 3 (byte
	/// offset 12) and then returns 1.
	/// </summary>
	public static unsafe int ajf(CRSSCritSec* h, uint dwTimeout)
	{
		EnterCriticalSection((_RTL_CRITICAL_SECTION*)checked((int*)h + 3));
		return 1;
	}

	/// <summary>
	/// Leaves the same section at byte offset 12 and always reports 1.
	/// </summary>
	public static unsafe int ajg(CRSSCritSec* h)
	{
		LeaveCriticalSection((_RTL_CRITICAL_SECTION*)checked((int*)h + 3));
		return 1;
	}

	/// <summary>
	/// Both methods here adjust the counter at int index 25, which is byte offset 100, with
	/// interlocked operations and discard the new value.
	/// </summary>
	public static unsafe void ajn(CRentaNex* h)
	{
		InterlockedIncrement(checked((int*)h + 25));
	}

	public static unsafe void ajo(CRentaNex* h)
	{
		InterlockedDecrement(checked((int*)h + 25));
	}

	/// <summary>
	/// Zeroes the counter at offset 0, the one amr and ams adjust, and then sets up the section at
	/// offset 4 through aci, which throws if initialisation fails.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.er* ajq(ATL.er* h)
	{
		ATL.er* m_crSec;
		*(int*)h = 0;
		m_crSec = (ATL.er*)checked((int*)h + 1);
		aci((ATL.CComAutoCriticalSection*)m_crSec);
		return h;
	}

	[SpecialName]
	public static unsafe ISupportErrorInfo* ajr(ISupportErrorInfo* h)
	{
		return h;
	}

	[SpecialName]
	public static unsafe ATL.ey* ajs(ATL.ey* h)
	{
		return h;
	}

	[SpecialName]
	public static unsafe ATL.ez* ajt(ATL.ez* h)
	{
		return h;
	}

	[SpecialName]
	public static unsafe ATL.fa* aju(ATL.fa* h)
	{
		return h;
	}

	[SpecialName]
	public static unsafe ATL.fb* ajv(ATL.fb* h)
	{
		return h;
	}

	/// <summary>
	/// Forwards h to aqy under the gh view.
	/// </summary>
	public static unsafe void ajx(fc* h)
	{
		aqy((gh*)h);
	}

	[SpecialName]
	public static unsafe _IRentaNex* ajy(_IRentaNex* h)
	{
		return h;
	}

	[SpecialName]
	public static unsafe IConnectionPointContainer* aka(IConnectionPointContainer* h)
	{
		return h;
	}

	[SpecialName]
	public static unsafe IRSTask* akb(IRSTask* h)
	{
		return h;
	}

	[SpecialName]
	public static unsafe IRentaNex* akc(IRentaNex* h)
	{
		return h;
	}

	[SpecialName]
	public static unsafe IProvideClassInfo2* akd(IProvideClassInfo2* h)
	{
		return h;
	}

	[SpecialName]
	public static unsafe IDispatch* ake(IDispatch* h)
	{
		return h;
	}

	[SpecialName]
	public static unsafe IProvideClassInfo* akf(IProvideClassInfo* h)
	{
		return h;
	}

	/// <summary>
	/// Passes the application object to awk under its CWinApp view.
	/// </summary>
	public static unsafe void akl(CMAN16eMAXApp* h)
	{
		awk((CWinApp*)h);
	}

	/// <summary>
	/// Starts the list of allocated blocks as empty by zeroing its head pointer.
	/// </summary>
	[SpecialName]
	public static unsafe ATL._ATL_SAFE_ALLOCA_IMPL.cz* akp(ATL._ATL_SAFE_ALLOCA_IMPL.cz* h)
	{
		*(int*)h = 0;
		return h;
	}

	/// <summary>
	/// Allocates an 8-byte header plus the requested size and pushes the block onto the front of
	/// the list whose head is at h. A request for 100 bytes mallocs 108 and returns the block start
	/// plus 8. On failure it returns null and leaves the list unchanged.
	/// </summary>
	public static unsafe void* akq(ATL._ATL_SAFE_ALLOCA_IMPL.cz* h, uint nRequestedSize)
	{
		void* result;
		ATL._ATL_SAFE_ALLOCA_IMPL.cz.CAtlSafeAllocBufferNode* pNewNode;
		pNewNode = (ATL._ATL_SAFE_ALLOCA_IMPL.cz.CAtlSafeAllocBufferNode*)malloc(nRequestedSize + 8u);
		if (null == pNewNode)
		{
			result = null;
		}
		else
		{
			*(int*)pNewNode = *(int*)h;
			*(void**)h = pNewNode;
			result = (byte*)pNewNode + 8;
		}
		return result;
	}

	/// <summary>
	/// Starts with a null buffer pointer. The inline storage begins at offset 4, right after the
	/// pointer.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.db* aks(ATL.db* h)
	{
		*(int*)h = 0;
		return h;
	}

	/// <summary>
	/// Calls ant only when the pointer is not the inline area at offset 4. A null pointer from an
	/// unused buffer also reaches ant, and free does nothing for null.
	/// </summary>
	public static unsafe void akt(ATL.db* h)
	{
		if (*(byte**)h != (byte*)h + 4)
		{
			ant(h);
		}
	}

	public static unsafe sbyte* aku(ATL.db* h)
	{
		return *(sbyte**)h;
	}

	/// <summary>
	/// Forwards to ans, which uses the inline area for requests up to 128 bytes and the heap above
	/// that.
	/// </summary>
	public static unsafe sbyte* akv(ATL.db* h, uint nElements)
	{
		return ans(h, nElements);
	}

	/// <summary>
	/// Frees the buffer unless it is the inline area at offset 4. anu leaves the pointer null for a
	/// null input, and free ignores null.
	/// </summary>
	public static unsafe void akx(ATL.da* h)
	{
		void* thePointer;
		thePointer = *(void**)h;
		if (thePointer != (byte*)h + 4)
		{
			free(thePointer);
		}
	}

	public static unsafe sbyte* aky(ATL.da* h)
	{
		return *(sbyte**)h;
	}

	[SpecialName]
	public static unsafe ATL.di* alb(ATL.di* h, IUnknown* lp)
	{
		anv((ATL.ff*)h, lp);
		return h;
	}

	/// <summary>
	/// Sets up an empty array: data pointer at 0, count at 4 and the int at 8 all zero.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.fi* ald(ATL.fi* h)
	{
		*(int*)h = 0;
		*(int*)((byte*)h + 4) = 0;
		*(int*)((byte*)h + 8) = 0;
		return h;
	}

	public static unsafe void ale(ATL.fi* h)
	{
		alg(h);
	}

	public static unsafe int alf(ATL.fi* h)
	{
		return *(int*)((byte*)h + 4);
	}

	/// <summary>
	/// Frees the data and zeroes all three ints. Calling it again is therefore harmless, because
	/// free is skipped for null.
	/// </summary>
	public static unsafe void alg(ATL.fi* h)
	{
		void* pData;
		pData = *(void**)h;
		if (null != pData)
		{
			free(pData);
			*(int*)h = 0;
		}
		*(int*)((byte*)h + 4) = 0;
		*(int*)((byte*)h + 8) = 0;
	}

	/// <summary>
	/// Bounds-checks against the count at offset 4 and raises a structured exception for an index
	/// outside 0 to count-1. The null return is reached only if execution continues after that
	/// exception.
	/// </summary>
	public static unsafe ushort* alh(ATL.fi* h, int nIndex)
	{
		ushort* result;
		if (nIndex < 0 || nIndex >= *(int*)((byte*)h + 4))
		{
			RaiseException(3221225612u, 1u, 0u, null);
			result = null;
		}
		else
		{
			result = *(ushort**)h + nIndex;
		}
		return result;
	}

	/// <summary>
	/// Runs the full module set-up of aem on h and returns h.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.dn* ali(ATL.dn* h)
	{
		aem((ATL.CAtlModule*)h);
		return h;
	}

	/// <summary>
	/// Sets up the parallel arrays as empty: key array at 0, value array at 4, count at 8.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.fm* alm(ATL.fm* h)
	{
		*(int*)h = 0;
		*(int*)((byte*)h + 4) = 0;
		*(int*)((byte*)h + 8) = 0;
		return h;
	}

	public static unsafe void aln(ATL.fm* h)
	{
		alq(h);
	}

	public static unsafe int alo(ATL.fm* h)
	{
		return *(int*)((byte*)h + 8);
	}

	/// <summary>
	/// Grows each array by one 4-byte slot with realloc; for a count of 3, each is resized to 16
	/// bytes. Only the pointers are stored, not copies of the strings.
	/// </summary>
	public static unsafe int alp(ATL.fm* h, sbyte** key, char** val)
	{
		int result;
		sbyte** pNewKeys;
		pNewKeys = (sbyte**)realloc(*(void**)h, (uint)(*(int*)((byte*)h + 8) * 4 + 4));
		// If the key array grew but the value array failed to, the method returns 0 without
		// changing the count, so the extra key slot lies beyond the range that als and alt accept.
		if (null == pNewKeys)
		{
			result = 0;
		}
		else
		{
			*(sbyte***)h = pNewKeys;
			char** pNewValues;
			pNewValues = (char**)realloc(*(void**)((byte*)h + 4), (uint)(*(int*)((byte*)h + 8) * 4 + 4));
			if (null == pNewValues)
			{
				result = 0;
			}
			else
			{
				*(char***)((byte*)h + 4) = pNewValues;
				// The new entry goes into the old count position, and only then is the count
				// raised by one, so the new index becomes valid only after both arrays hold the
				// entry.
				any(h, *(int*)((byte*)h + 8), key, val);
				*(int*)((byte*)h + 8) = *(int*)((byte*)h + 8) + 1;
				result = 1;
			}
		}
		return result;
	}

	/// <summary>
	/// Frees both arrays separately and zeroes the count, leaving the empty state that alm sets up.
	/// </summary>
	public static unsafe void alq(ATL.fm* h)
	{
		void* keys;
		keys = *(void**)h;
		if (null != keys)
		{
			free(keys);
			*(int*)h = 0;
		}
		void* vals;
		vals = *(void**)((byte*)h + 4);
		if (null != vals)
		{
			free(vals);
			*(int*)((byte*)h + 4) = 0;
		}
		*(int*)((byte*)h + 8) = 0;
	}

	/// <summary>
	/// Looks the key up with anx. A result of -1 returns null; otherwise the value at the same
	/// index is returned.
	/// </summary>
	public static unsafe char* alr(ATL.fm* h, sbyte** key)
	{
		char* result;
		int nPos;
		nPos = anx(h, key);
		if (nPos == -1)
		{
			result = null;
		}
		else
		{
			result = *alt(h, nPos);
		}
		return result;
	}

	/// <summary>
	/// Both accessors here bounds-check against the count at offset 8 before returning the address
	/// of slot nIndex.
	/// </summary>
	public static unsafe sbyte** als(ATL.fm* h, int nIndex)
	{
		sbyte** result;
		if (nIndex < 0 || nIndex >= *(int*)((byte*)h + 8))
		{
			RaiseException(3221225612u, 1u, 0u, null);
			result = null;
		}
		else
		{
			result = *(sbyte***)h + nIndex;
		}
		return result;
	}

	public static unsafe char** alt(ATL.fm* h, int nIndex)
	{
		char** result;
		if (nIndex < 0 || nIndex >= *(int*)((byte*)h + 8))
		{
			RaiseException(3221225612u, 1u, 0u, null);
			result = null;
		}
		else
		{
			result = *(char***)((byte*)h + 4) + nIndex;
		}
		return result;
	}

	/// <summary>
	/// The set-up and release pairs for dt, dx and dy follow the same inline-or-heap buffer pattern
	/// as db; the limits are in anz, aob and aod.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.dt* alu(ATL.dt* h)
	{
		*(int*)h = 0;
		return h;
	}

	public static unsafe void alv(ATL.dt* h)
	{
		if (*(byte**)h != (byte*)h + 4)
		{
			aoa(h);
		}
	}

	public static unsafe sbyte* alw(ATL.dt* h)
	{
		return *(sbyte**)h;
	}

	public static unsafe sbyte* alx(ATL.dt* h, uint nElements)
	{
		return anz(h, nElements);
	}

	[SpecialName]
	public static unsafe ATL.dx* aly(ATL.dx* h)
	{
		*(int*)h = 0;
		return h;
	}

	public static unsafe void alz(ATL.dx* h)
	{
		if (*(byte**)h != (byte*)h + 4)
		{
			aoc(h);
		}
	}

	public static unsafe sbyte* ama(ATL.dx* h)
	{
		return *(sbyte**)h;
	}

	public static unsafe sbyte* amb(ATL.dx* h, uint nElements)
	{
		return aob(h, nElements);
	}

	[SpecialName]
	public static unsafe ATL.dy* amc(ATL.dy* h)
	{
		*(int*)h = 0;
		return h;
	}

	public static unsafe void amd(ATL.dy* h)
	{
		if (*(byte**)h != (byte*)h + 4)
		{
			aoe(h);
		}
	}

	public static unsafe byte* ame(ATL.dy* h)
	{
		return *(byte**)h;
	}

	public static unsafe byte* amf(ATL.dy* h, uint nElements)
	{
		return aod(h, nElements);
	}

	[SpecialName]
	public static unsafe ATL.eh* amg(ATL.eh* h)
	{
		*(int*)h = 0;
		return h;
	}

	/// <summary>
	/// Returns the held interface pointer at offset 0; the two methods that follow return that
	/// slot's address and the same pointer under another view.
	/// </summary>
	public static unsafe ITypeLib* ami(ATL.fn* h)
	{
		return *(ITypeLib**)h;
	}

	public static unsafe ITypeLib** amj(ATL.fn* h)
	{
		return (ITypeLib**)h;
	}

	public static unsafe ATL.hb* amk(ATL.fn* h)
	{
		return *(ATL.hb**)h;
	}

	[SpecialName]
	public static unsafe ATL.ek* aml(ATL.ek* h)
	{
		*(int*)h = 0;
		return h;
	}

	public static unsafe ICatRegister** amn(ATL.fo* h)
	{
		return (ICatRegister**)h;
	}

	public static unsafe ATL.hc* amo(ATL.fo* h)
	{
		return *(ATL.hc**)h;
	}

	/// <summary>
	/// Passes lp's first int to aoh under the fr view and returns h.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.eo* amp(ATL.eo* h, ATL.eo* lp)
	{
		aoh((ATL.fr*)h, *(int*)lp);
		return h;
	}

	/// <summary>
	/// Both methods here adjust the counter at offset 0 with interlocked operations. The checked
	/// cast throws OverflowException if the count drops below zero.
	/// </summary>
	public static unsafe uint amr(ATL.er* h)
	{
		return checked((uint)InterlockedIncrement((int*)h));
	}

	public static unsafe uint ams(ATL.er* h)
	{
		return checked((uint)InterlockedDecrement((int*)h));
	}

	public static unsafe sbyte* amu()
	{
		return null;
	}

	/// <summary>
	/// Reports exactly one type-information entry. A null out pointer returns -2147467261 instead
	/// of writing. anb below does the same.
	/// </summary>
	public static unsafe int amx(ATL.ez* h, uint* pctinfo)
	{
		int result;
		if (null == pctinfo)
		{
			result = -2147467261;
		}
		else
		{
			*pctinfo = 1u;
			result = 0;
		}
		return result;
	}

	public static unsafe int anb(ATL.fa* h, uint* pctinfo)
	{
		int result;
		if (null == pctinfo)
		{
			result = -2147467261;
		}
		else
		{
			*pctinfo = 1u;
			result = 0;
		}
		return result;
	}

	/// <summary>
	/// Both set-up routines store the given pointer as-is. ano later deletes the held CPropHolder.
	/// </summary>
	[SpecialName]
	public static unsafe std.gi* anl(std.gi* h, CDSPWrapper* p1)
	{
		*(CDSPWrapper**)h = p1;
		return h;
	}

	[SpecialName]
	public static unsafe std.gj* ann(std.gj* h, CPropHolder* p1)
	{
		*(CPropHolder**)h = p1;
		return h;
	}

	/// <summary>
	/// Runs awn and then deletes the held object. The stored pointer is not cleared, so a second
	/// call would reach the same object again.
	/// </summary>
	public static unsafe void ano(std.gj* h)
	{
		CPropHolder* mCPropHolderPtrToMe;
		mCPropHolderPtrToMe = *(CPropHolder**)h;
		if (null != mCPropHolderPtrToMe)
		{
			awn(mCPropHolderPtrToMe);
			delete((void*)mCPropHolderPtrToMe);
		}
	}

	/// <summary>
	/// A null pv routes to apf with 0 in place of the object; otherwise apg receives pv.
	/// </summary>
	public static unsafe int anq(void* pv, _GUID* riid, void** ppv)
	{
		int result;
		if (pv == null)
		{
			result = apf(0, riid, ppv);
		}
		else
		{
			result = apg(pv, riid, ppv);
		}
		return result;
	}

	/// <summary>
	/// Always runs awn, but releases the memory only when bit 0 of p is set. With p=1 the object is
	/// deleted; with p=0 only awn runs. Either way h is returned.
	/// </summary>
	public static unsafe void* anr(CPropHolder* h, uint p)
	{
		awn(h);
		if ((p & 1) != 0)
		{
			delete((void*)h);
		}
		return (void*)h;
	}

	/// <summary>
	/// Requests up to 128 bytes use the inline area at offset 4. Larger ones go through apo, which
	/// mallocs the exact size or throws. For example, 100 bytes stay inline and 200 bytes are
	/// heap-allocated.
	/// </summary>
	public static unsafe sbyte* ans(ATL.db* h, uint nBytes)
	{
		if (nBytes <= 128u)
		{
			*(void**)h = (byte*)h + 4;
		}
		else
		{
			apo(h, nBytes);
		}
		return *(sbyte**)h;
	}

	public static unsafe void ant(ATL.db* h)
	{
		free(*(void**)h);
	}

	/// <summary>
	/// Converts a wide string to the given code page. A null input only zeroes the pointer, so akx
	/// later frees null.
	/// </summary>
	public static unsafe void anu(ATL.da* h, char* psz, uint nCodePage)
	{
		if (null == psz)
		{
			*(int*)h = 0;
			return;
		}
		int nLength;
		nLength = lstrlenW(psz) + 1;
		int nBytes;
		// Two output bytes are reserved per UTF-16 unit, terminator included. "hello" needs 6*2 =
		// 12 bytes, while a 64-unit string needs 65*2 = 130 bytes and goes past the 128 limit onto
		// the heap.
		nBytes = nLength << 1;
		sbyte* pTarget;
		if (nBytes > 128)
		{
			pTarget = (sbyte*)malloc((uint)nBytes);
			*(sbyte**)h = pTarget;
			if (null == pTarget)
			{
				AtlThrowImpl(-2147024882);
			}
		}
		// nLength includes the terminator, so the converted text is null-terminated. A zero result
		// from the conversion is thrown as the thread's last error.
		if (WideCharToMultiByte(nCodePage, 0u, psz, nLength, *(sbyte**)h, nBytes, null, null) == 0)
		{
			AtlThrowLastWin32();
		}
	}

	public static void anw()
	{
	}

	/// <summary>
	/// Writes the key and value pointers into slot nIndex without bounds-checking. alp grows both
	/// arrays before calling it.
	/// </summary>
	public static unsafe void any(ATL.fm* h, int nIndex, sbyte** key, char** val)
	{
		sbyte** kn;
		kn = *(sbyte***)h + nIndex;
		if (null != kn)
		{
			*kn = *key;
		}
		char** vn;
		vn = *(char***)((byte*)h + 4) + nIndex;
		if (null != vn)
		{
			*vn = *val;
		}
	}

	/// <summary>
	/// Same pattern as ans, but requests up to 1024 bytes use the inline area.
	/// </summary>
	public static unsafe sbyte* anz(ATL.dt* h, uint nBytes)
	{
		if (nBytes <= 1024u)
		{
			*(void**)h = (byte*)h + 4;
		}
		else
		{
			app(h, nBytes);
		}
		return *(sbyte**)h;
	}

	public static unsafe void aoa(ATL.dt* h)
	{
		free(*(void**)h);
	}

	/// <summary>
	/// Requests up to 256 bytes use the inline area, and larger ones are malloc'd through apq. aod
	/// below uses the same limit for byte buffers.
	/// </summary>
	public static unsafe sbyte* aob(ATL.dx* h, uint nBytes)
	{
		if (nBytes <= 256u)
		{
			*(void**)h = (byte*)h + 4;
		}
		else
		{
			apq(h, nBytes);
		}
		return *(sbyte**)h;
	}

	public static unsafe void aoc(ATL.dx* h)
	{
		free(*(void**)h);
	}

	public static unsafe byte* aod(ATL.dy* h, uint nBytes)
	{
		if (nBytes <= 256u)
		{
			*(void**)h = (byte*)h + 4;
		}
		else
		{
			apr(h, nBytes);
		}
		return *(byte**)h;
	}

	public static unsafe void aoe(ATL.dy* h)
	{
		free(*(void**)h);
	}

	[SpecialName]
	public static unsafe ATL.fn* aof(ATL.fn* h)
	{
		*(int*)h = 0;
		return h;
	}

	[SpecialName]
	public static unsafe ATL.fo* aog(ATL.fo* h)
	{
		*(int*)h = 0;
		return h;
	}

	/// <summary>
	/// Returns the usable area of a block, 8 bytes past its header, which matches the pointer akq
	/// hands out.
	/// </summary>
	public static unsafe void* aoi(ATL._ATL_SAFE_ALLOCA_IMPL.cz.CAtlSafeAllocBufferNode* h)
	{
		return (byte*)h + 8;
	}

	/// <summary>
	/// Both methods here read the byte at offset 4, as aag does, and report true for any non-zero
	/// value.
	/// </summary>
	[return: MarshalAs(UnmanagedType.U1)]
	public static unsafe bool aol(std.q.sentry* h)
	{
		return *((byte*)h + 4) != 0;
	}

	[return: MarshalAs(UnmanagedType.U1)]
	public static unsafe bool aoo(std.r.sentry* h)
	{
		return *((byte*)h + 4) != 0;
	}

	/// <summary>
	/// Increments the counter at offset 24 without an interlock and returns the new value; 4
	/// becomes 5.
	/// </summary>
	public static unsafe uint aoq(ATL.gf* h)
	{
		*(int*)((byte*)h + 24) = *(int*)((byte*)h + 24) + 1;
		return (uint)*(int*)((byte*)h + 24);
	}

	/// <summary>
	/// Moves the cursor at offset 16 back to the start pointer at offset 8, so enumeration begins
	/// again from the first element.
	/// </summary>
	public static unsafe int aot(ATL.go* h)
	{
		*(int*)((byte*)h + 16) = *(int*)((byte*)h + 8);
		return 0;
	}

	/// <summary>
	/// Clears *pbstrKey first, so a failing call never leaves a stale string behind. ajk returning
	/// zero gives -2147221230; ajj returning zero gives -2147467259; otherwise the result is 0.
	/// </summary>
	public static unsafe int apc(ATL.gp* h, uint dwReserved, char** pbstrKey)
	{
		int result;
		if (null == pbstrKey)
		{
			result = -2147467261;
		}
		else
		{
			*pbstrKey = null;
			if (0 == ajk())
			{
				result = -2147221230;
			}
			else
			{
				int hRes;
				if (0 == ajj(dwReserved, pbstrKey))
				{
					hRes = -2147467259;
				}
				else
				{
					hRes = 0;
				}
				result = hRes;
			}
		}
		return result;
	}

	/// <summary>
	/// Stores pv at offset 32 without copying the data it points to.
	/// </summary>
	public static unsafe void ape(ATL.gp* h, void* pv)
	{
		*(void**)((byte*)h + 32) = pv;
	}

	public static unsafe void api(ATL.gg* h)
	{
		arc((ATL.go*)h);
	}

	/// <summary>
	/// A null h maps to a null p rather than to address 4, and p is then passed to ail.
	/// </summary>
	public static unsafe void apl(ATL.gp* h)
	{
		ATL.er* p;
		checked
		{
			if (h == null)
			{
				p = null;
			}
			else
			{
				p = (ATL.er*)((int*)h + 1);
			}
			ail(p);
		}
	}

	[SpecialName]
	public static unsafe IClassFactory2* apm(IClassFactory2* h)
	{
		return h;
	}

	[SpecialName]
	public static unsafe IClassFactory* apn(IClassFactory* h)
	{
		return h;
	}

	/// <summary>
	/// The four allocation helpers here malloc the exact size. A null result goes to AtlThrowImpl
	/// with the out-of-memory code before the pointer is stored.
	/// </summary>
	public static unsafe void apo(ATL.db* h, uint nBytes)
	{
		sbyte* pBuffer;
		pBuffer = (sbyte*)malloc(nBytes);
		if (null == pBuffer)
		{
			AtlThrowImpl(-2147024882);
		}
		*(sbyte**)h = pBuffer;
	}

	public static unsafe void app(ATL.dt* h, uint nBytes)
	{
		sbyte* pBuffer;
		pBuffer = (sbyte*)malloc(nBytes);
		if (null == pBuffer)
		{
			AtlThrowImpl(-2147024882);
		}
		*(sbyte**)h = pBuffer;
	}

	public static unsafe void apq(ATL.dx* h, uint nBytes)
	{
		sbyte* pBuffer;
		pBuffer = (sbyte*)malloc(nBytes);
		if (null == pBuffer)
		{
			AtlThrowImpl(-2147024882);
		}
		*(sbyte**)h = pBuffer;
	}

	public static unsafe void apr(ATL.dy* h, uint nBytes)
	{
		byte* pBuffer;
		pBuffer = (byte*)malloc(nBytes);
		if (null == pBuffer)
		{
			AtlThrowImpl(-2147024882);
		}
		*(byte**)h = pBuffer;
	}

	/// <summary>
	/// Both set-up routines copy the pointed-to pointer into h. The string itself is not
	/// duplicated.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.fm.gm* apx(ATL.fm.gm* h, sbyte** _t)
	{
		*(sbyte**)h = *_t;
		return h;
	}

	[SpecialName]
	public static unsafe ATL.fm.gn* apy(ATL.fm.gn* h, char** _t)
	{
		*(char**)h = *_t;
		return h;
	}

	/// <summary>
	/// Interlocked increment of the counter at int index 25 (byte offset 100). The checked cast
	/// throws if the result is negative.
	/// </summary>
	public static unsafe uint aqb(ATL.gq* h)
	{
		return checked((uint)InterlockedIncrement(checked((int*)h + 25)));
	}

	/// <summary>
	/// Passes the address at int index 3 (byte offset 12) to awo as the CRentaNex part.
	/// </summary>
	public static unsafe int aqf(ATL.gr* h)
	{
		return awo((CRentaNex*)checked((int*)h + 3));
	}

	/// <summary>
	/// Increments the counter at int index 1 (byte offset 4) with an interlock and returns the new
	/// count.
	/// </summary>
	public static unsafe uint aqh(ATL.gr* h)
	{
		return checked((uint)InterlockedIncrement(checked((int*)h + 1)));
	}

	[SpecialName]
	public static unsafe ATL.gt* aqp(ATL.gt* h)
	{
		*(int*)h = 0;
		return h;
	}

	public static unsafe void aqq(ATL.gs* h)
	{
		ajz((CRentaNex*)h);
	}

	/// <summary>
	/// Stores the section pointer and a locked flag at offset 4. With bInitialLock set, the section
	/// is entered at once and the flag records that it must be left later.
	/// </summary>
	[SpecialName]
	public static unsafe ATL.el* aqt(ATL.el* h, ATL.CComCriticalSection* cs, [MarshalAs(UnmanagedType.U1)] bool bInitialLock)
	{
		*(ATL.CComCriticalSection**)h = cs;
		*((sbyte*)h + 4) = 0;
		if (bInitialLock)
		{
			EnterCriticalSection((_RTL_CRITICAL_SECTION*)cs);
			*((sbyte*)h + 4) = 1;
		}
		return h;
	}

	/// <summary>
	/// Leaves the section only if the flag is set, then clears it. A second call finds the flag
	/// clear and does nothing.
	/// </summary>
	public static unsafe void aqu(ATL.el* h)
	{
		if (0 != *((byte*)h + 4))
		{
			LeaveCriticalSection(*(_RTL_CRITICAL_SECTION**)h);
			*((sbyte*)h + 4) = 0;
		}
	}

	/// <summary>
	/// Enters the section and sets the flag, so aqu knows it has to leave it.
	/// </summary>
	public static unsafe int aqv(ATL.el* h)
	{
		EnterCriticalSection(*(_RTL_CRITICAL_SECTION**)h);
		*((sbyte*)h + 4) = 1;
		return 0;
	}

	/// <summary>
	/// Skips up to celt 4-byte elements by moving the cursor at offset 16 toward the end pointer at
	/// offset 12. A celt of 0 returns -2147024809.
	/// </summary>
	public static unsafe int are(ATL.go* h, uint celt)
	{
		int result;
		if (celt == 0)
		{
			result = -2147024809;
		}
		else
		{
			uint u;
			int i;
			i = *(int*)((byte*)h + 16);
			// The subtraction runs before the shift, so this is the number of 4-byte elements
			// remaining. With 12 bytes left, 3 elements remain; a celt of 5 then advances 3, puts
			// the cursor at the end and returns 1.
			u = (uint)(*(int*)((byte*)h + 12) - i >> 2);
			uint advance;
			if (celt <= u)
			{
				advance = celt;
			}
			else
			{
				advance = u;
			}
			*(int*)((byte*)h + 16) = (int)advance * 4 + i;
			result = celt != advance ? 1 : 0;
		}
		return result;
	}

	/// <summary>
	/// Each of these four helpers returns p unchanged or does nothing, so no memory is allocated or
	/// released through them.
	/// </summary>
	public static unsafe void* arh(uint p0, sbyte** p)
	{
		return (void*)p;
	}

	public static unsafe void ari(void* p0, sbyte** p1)
	{
	}

	public static unsafe void* arj(uint p0, char** p)
	{
		return (void*)p;
	}

	public static unsafe void ark(void* p0, char** p1)
	{
	}

	[SpecialName]
	public static unsafe ATL.gv* arl(ATL.gv* h)
	{
		return h;
	}

	/// <summary>
	/// Increments the counter at offset 24 without an interlock, as aoq does, and returns the new
	/// value.
	/// </summary>
	public static unsafe uint arn(ATL.gu* h)
	{
		*(int*)((byte*)h + 24) = *(int*)((byte*)h + 24) + 1;
		return (uint)*(int*)((byte*)h + 24);
	}

	/// <summary>
	/// Resets the cursor at offset 16 to the start pointer at offset 8, as aot does for 4-byte
	/// elements.
	/// </summary>
	public static unsafe int arq(ATL.gx* h)
	{
		*(int*)((byte*)h + 16) = *(int*)((byte*)h + 8);
		return 0;
	}

	public static unsafe void ars(ATL.gw* h)
	{
		arv((ATL.gx*)h);
	}

	/// <summary>
	/// Leaves the section unconditionally and clears the flag. It must only be called while the
	/// lock is held.
	/// </summary>
	public static unsafe void aru(ATL.el* h)
	{
		LeaveCriticalSection(*(_RTL_CRITICAL_SECTION**)h);
		*((sbyte*)h + 4) = 0;
	}

	/// <summary>
	/// Like are, but for 8-byte elements. With 24 bytes left, 3 elements remain; a celt of 2 moves
	/// the cursor 16 bytes and returns 0, and a celt of 4 advances 3 and returns 1.
	/// </summary>
	public static unsafe int arx(ATL.gx* h, uint celt)
	{
		int result;
		if (celt == 0)
		{
			result = -2147024809;
		}
		else
		{
			uint u;
			int i;
			i = *(int*)((byte*)h + 16);
			u = (uint)(*(int*)((byte*)h + 12) - i >> 3);
			uint advance;
			if (celt <= u)
			{
				advance = celt;
			}
			else
			{
				advance = u;
			}
			*(int*)((byte*)h + 16) = (int)advance * 8 + i;
			result = celt != advance ? 1 : 0;
		}
		return result;
	}
}
