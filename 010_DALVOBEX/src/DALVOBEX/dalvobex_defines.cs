/*
 * Declares callback delegates for interop, spelling their integer parameters with C-style aliases
 * that stay local to this file.
 */
using System;
using System.Runtime.InteropServices;
namespace DALVOBEX
{
	using bool_t = Byte;
	using uint64_t = UInt64;
	using uint32_t = UInt32;
	using uint16_t = UInt16;
	using uint8_t = Byte;
	using int64_t = Int64;
	using int32_t = Int32;
	using int16_t = Int16;
	using int8_t = SByte;

    /// <summary>
    /// The flag crosses as one byte rather than the default four-byte BOOL.
    /// </summary>
    public delegate void onRecordPriviligeChanged([MarshalAs(UnmanagedType.U1)] bool bCanRec);
    public delegate void onWatingRoomUserJoin(uint32_t userID);
    public delegate void onWatingRoomUserLeft(uint32_t userID);
}
