/*
 * Small unsafe helpers that read or write one pointer field of unmanaged structures. For each
 * structure type nested in std there is a pair of methods. The first writes a given pointer into
 * the structure's _Ptr field. The second reports whether that field holds the structure's own
 * address. A later run, from lro to lsl, instead reports whether another structure's _Ptr field is
 * non-null. Module1 keeps no state, so every method touches only the memory its arguments point
 * at, and a setter call changes what its partner's check returns afterward.
 */
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

internal partial class Module1
{
    /// <summary>
    /// Overwrites r-&gt;_Ptr with the pointer argument without reading the old value and without
    /// checking either pointer, so r must point at writable memory laid out as std.ma. Storing r's
    /// own address (cast to std.rp*) makes lnh return true afterward, while storing any other
    /// address, null included, makes it return false.
    /// </summary>
    internal static unsafe void lng(std.ma* r, std.rp* _Ptr) { r->_Ptr = _Ptr; }
    /// <summary>
    /// Compares addresses, not contents: C# converts both operands to void* for pointer ==, so it
    /// does not matter that r and its _Ptr field have different pointee types. Example: with r at
    /// 0x1000, a field holding 0x1000 gives true, and one holding 0x2000 or null gives false. The
    /// U1 attribute marshals the bool as a single byte when the call crosses a native boundary,
    /// instead of the four-byte default.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lnh(std.ma* r) { return r->_Ptr == r; }
    /// <summary>
    /// Same store as lng, for std.mb with std.rq; the pointer is kept as given, and no copy of its
    /// target is made here.
    /// </summary>
    internal static unsafe void lni(std.mb* r, std.rq* _Ptr) { r->_Ptr = _Ptr; }
    /// <summary>
    /// True only when the std.mb structure's _Ptr field equals the address passed in as r, so
    /// passing a copy of the structure at a different address gives false even when the field
    /// values match.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lnj(std.mb* r) { return r->_Ptr == r; }
    internal static unsafe void lnk(std.mc* r, std.rr* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lnl(std.mc* r) { return r->_Ptr == r; }
    internal static unsafe void lnm(std.md* r, std.rs* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lnn(std.md* r) { return r->_Ptr == r; }
    internal static unsafe void lno(std.me* r, std.rt* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lnp(std.me* r) { return r->_Ptr == r; }
    internal static unsafe void lnq(std.mf* r, std.ru* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lnr(std.mf* r) { return r->_Ptr == r; }
    /// <summary>
    /// Calling lns again simply replaces the earlier pointer; nothing here keeps or releases what
    /// the previous value pointed at, so that memory stays the caller's to manage.
    /// </summary>
    internal static unsafe void lns(std.mi* r, std.rx* _Ptr) { r->_Ptr = _Ptr; }
    /// <summary>
    /// Reads one pointer-sized field and writes nothing, so repeated calls between setter calls
    /// always give the same answer.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lnt(std.mi* r) { return r->_Ptr == r; }
    internal static unsafe void lnu(std.mj* r, std.ry* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lnv(std.mj* r) { return r->_Ptr == r; }
    internal static unsafe void lnw(std.mk* r, std.rz* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lnx(std.mk* r) { return r->_Ptr == r; }
    internal static unsafe void lny(std.ml* r, std.sa* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lnz(std.ml* r) { return r->_Ptr == r; }
    internal static unsafe void loa(std.mm* r, std.sb* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lob(std.mm* r) { return r->_Ptr == r; }
    internal static unsafe void loc(std.mn* r, std.sc* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lod(std.mn* r) { return r->_Ptr == r; }
    internal static unsafe void loe(std.mq* r, std.sf* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lof(std.mq* r) { return r->_Ptr == r; }
    internal static unsafe void log(std.mr* r, std.sg* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool loh(std.mr* r) { return r->_Ptr == r; }
    internal static unsafe void loi(std.ms* r, std.sh* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool loj(std.ms* r) { return r->_Ptr == r; }
    internal static unsafe void lok(std.mt* r, std.si* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lol(std.mt* r) { return r->_Ptr == r; }
    internal static unsafe void lom(std.mu* r, std.sj* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lon(std.mu* r) { return r->_Ptr == r; }
    internal static unsafe void loo(std.mv* r, std.sk* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lop(std.mv* r) { return r->_Ptr == r; }
    internal static unsafe void loq(std.mw* r, std.sl* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lor(std.mw* r) { return r->_Ptr == r; }
    /// <summary>
    /// Each pair ties one std structure type to the pointer type its setter accepts, and the helper
    /// names do not follow from those types, so a caller must pick the helper by the parameter
    /// types rather than by name order.
    /// </summary>
    internal static unsafe void los(std.na* r, std.sp* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lot(std.na* r) { return r->_Ptr == r; }
    internal static unsafe void lou(std.nb* r, std.sq* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lov(std.nb* r) { return r->_Ptr == r; }
    internal static unsafe void low(std.nd* r, std.ss* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lox(std.nd* r) { return r->_Ptr == r; }
    internal static unsafe void loy(std.ne* r, std.st* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool loz(std.ne* r) { return r->_Ptr == r; }
    internal static unsafe void lpa(std.nf* r, std.su* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lpb(std.nf* r) { return r->_Ptr == r; }
    internal static unsafe void lpc(std.nh* r, std.sw* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lpd(std.nh* r) { return r->_Ptr == r; }
    internal static unsafe void lpe(std.ni* r, std.sx* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lpf(std.ni* r) { return r->_Ptr == r; }
    internal static unsafe void lpg(std.nj* r, std.sy* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lph(std.nj* r) { return r->_Ptr == r; }
    internal static unsafe void lpi(std.nk* r, std.sz* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lpj(std.nk* r) { return r->_Ptr == r; }
    /// <summary>
    /// Stores a std.tc* into a std.nn structure; as with every setter here, there is no return
    /// value, and the effect is visible only through lpl or other readers of the field.
    /// </summary>
    internal static unsafe void lpk(std.nn* r, std.tc* _Ptr) { r->_Ptr = _Ptr; }
    /// <summary>
    /// Example: after lpk(r, (std.tc*)r), lpl(r) returns true; after lpk(r, null), lpl(r) returns
    /// false.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lpl(std.nn* r) { return r->_Ptr == r; }
    internal static unsafe void lpm(std.no* r, std.td* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lpn(std.no* r) { return r->_Ptr == r; }
    internal static unsafe void lpo(std.np* r, std.te* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lpp(std.np* r) { return r->_Ptr == r; }
    internal static unsafe void lpq(std.nq* r, std.tf* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lpr(std.nq* r) { return r->_Ptr == r; }
    internal static unsafe void lps(std.nr* r, std.tg* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lpt(std.nr* r) { return r->_Ptr == r; }
    internal static unsafe void lpu(std.ns* r, std.th* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lpv(std.ns* r) { return r->_Ptr == r; }
    internal static unsafe void lpw(std.nt* r, std.ti* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lpx(std.nt* r) { return r->_Ptr == r; }
    internal static unsafe void lpy(std.nu* r, std.tj* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lpz(std.nu* r) { return r->_Ptr == r; }
    internal static unsafe void lqa(std.nv* r, std.tk* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lqb(std.nv* r) { return r->_Ptr == r; }
    internal static unsafe void lqc(std.nw* r, std.tl* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lqd(std.nw* r) { return r->_Ptr == r; }
    internal static unsafe void lqe(std.nx* r, std.tn* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lqf(std.nx* r) { return r->_Ptr == r; }
    internal static unsafe void lqg(std.ny* r, std.to* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lqh(std.ny* r) { return r->_Ptr == r; }
    internal static unsafe void lqi(std.nz* r, std.tp* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lqj(std.nz* r) { return r->_Ptr == r; }
    internal static unsafe void lqk(std.oa* r, std.tq* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lql(std.oa* r) { return r->_Ptr == r; }
    internal static unsafe void lqm(std.ob* r, std.tr* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lqn(std.ob* r) { return r->_Ptr == r; }
    internal static unsafe void lqo(std.od* r, std.tt* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lqp(std.od* r) { return r->_Ptr == r; }
    internal static unsafe void lqq(std.oe* r, std.tu* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lqr(std.oe* r) { return r->_Ptr == r; }
    /// <summary>
    /// Setter for std.ol taking std.ub*; its rule is the same as every pair above: plain overwrite,
    /// no validation.
    /// </summary>
    internal static unsafe void lqs(std.ol* r, std.ub* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lqt(std.ol* r) { return r->_Ptr == r; }
    internal static unsafe void lqu(std.op* r, std.ue* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lqv(std.op* r) { return r->_Ptr == r; }
    internal static unsafe void lqw(std.os* r, std.ug* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lqx(std.os* r) { return r->_Ptr == r; }
    internal static unsafe void lqy(std.ot* r, std.uh* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lqz(std.ot* r) { return r->_Ptr == r; }
    internal static unsafe void lra(std.ou* r, std.ui* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lrb(std.ou* r) { return r->_Ptr == r; }
    internal static unsafe void lrc(std.ov* r, std.uj* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lrd(std.ov* r) { return r->_Ptr == r; }
    internal static unsafe void lre(std.ox* r, std.ul* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lrf(std.ox* r) { return r->_Ptr == r; }
    internal static unsafe void lrg(std.oy* r, std.um* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lrh(std.oy* r) { return r->_Ptr == r; }
    internal static unsafe void lri(std.pa* r, std.uo* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lrj(std.pa* r) { return r->_Ptr == r; }
    internal static unsafe void lrk(std.pe* r, std.us* _Ptr) { r->_Ptr = _Ptr; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lrl(std.pe* r) { return r->_Ptr == r; }
    /// <summary>
    /// Last setter in the file; after it, the methods switch from self-address checks on a
    /// structure to null checks on another one.
    /// </summary>
    internal static unsafe void lrm(std.pf* r, std.ut* _Ptr) { r->_Ptr = _Ptr; }
    /// <summary>
    /// Last self-address check; lrn(r) stays true only until an lrm call stores a different address
    /// into r-&gt;_Ptr.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lrn(std.pf* r) { return r->_Ptr == r; }
    /// <summary>
    /// Result depends only on _Other-&gt;_Ptr: (x == null) == false is the same as x != null.
    /// Example: a field holding 0x3000 yields true, and a null field yields false. Only _Other is
    /// dereferenced, so it must point at readable memory laid out as std.et.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lro(void* __unnamed000, std.et* _Other) { return (_Other->_Ptr == null) == false; }
    /// <summary>
    /// Same null test for std.eu; unlike the pair checks above, it compares against null rather
    /// than against the structure's own address, so a field pointing back at _Other also yields
    /// true here.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lrp(void* __unnamed000, std.eu* _Other) { return (_Other->_Ptr == null) == false; }
    /// <summary>
    /// Each helper in this run takes its own std structure type, so the correct one is chosen by
    /// the type of _Other.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lrq(void* __unnamed000, std.ev* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lrr(void* __unnamed000, std.ex* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lrs(void* __unnamed000, std.ey* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lrt(void* __unnamed000, std.ez* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lru(void* __unnamed000, std.fa* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lrv(void* __unnamed000, std.fb* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lrw(void* __unnamed000, std.fd* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lrx(void* __unnamed000, std.fe* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lry(void* __unnamed000, std.ff* _Other) { return (_Other->_Ptr == null) == false; }
    /// <summary>
    /// Example for std.fg: a field that was zeroed gives false, and any non-null address, valid or
    /// dangling, gives true, since only the pointer value is tested and its target is never read.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lrz(void* __unnamed000, std.fg* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lsa(void* __unnamed000, std.fh* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lsb(void* __unnamed000, std.fi* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lsc(void* __unnamed000, std.fl* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lsd(void* __unnamed000, std.fm* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lse(void* __unnamed000, std.fn* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lsf(void* __unnamed000, std.fo* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lsg(void* __unnamed000, std.fp* _Other) { return (_Other->_Ptr == null) == false; }
    /// <summary>
    /// Null test for std.fr; it reads the field once and returns immediately, with no side effects
    /// on either argument.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lsh(void* __unnamed000, std.fr* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lsi(void* __unnamed000, std.fs* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lsj(void* __unnamed000, std.ft* _Other) { return (_Other->_Ptr == null) == false; }
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lsk(void* __unnamed000, std.fu* _Other) { return (_Other->_Ptr == null) == false; }
    /// <summary>
    /// Last of the null tests; like the rest it writes nothing, so calling it any number of times
    /// leaves memory unchanged and returns the same answer until the field is rewritten.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)] internal static unsafe bool lsl(void* __unnamed000, std.fv* _Other) { return (_Other->_Ptr == null) == false; }
}
