Imports System.Runtime.InteropServices

Public Class BTConvert

    <StructLayout(LayoutKind.Explicit)> Public Structure convUInt32
        ' System.UInt32 is 4 bytes (32 bits), the same size as System.Int32
        <FieldOffset(0)> Public i As UInt32
        ' Next 4 offsets point to the byte makeup of the data in i
        ' Signed types use the MSB as its sign bit but we'll just deal with unsigned here
        <FieldOffset(0)> Public b0 As Byte
        <FieldOffset(1)> Public b1 As Byte
        <FieldOffset(2)> Public b2 As Byte
        <FieldOffset(3)> Public b3 As Byte
    End Structure

End Class
