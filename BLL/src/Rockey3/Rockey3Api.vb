' Declares the native functions of the NetRockey3Client library for calling from managed code,
' together with the status and option constants used with them. Each function returns an Integer
' status that callers compare with RY3_Success or the RY3_Error constants. Namespace
' Global.Rockey3 places the module outside the project's root namespace, and its members can be
' used unqualified wherever that namespace is imported.
Imports BLL
Imports Microsoft.VisualBasic
Imports System
Imports System.Runtime.InteropServices
Namespace Global.Rockey3
    Module Rockey3Api
        ''' <summary>
        ''' Declare without a character-set keyword marshals strings as ANSI. VBByRefStr passes p0
        ''' as a writable buffer whose length the caller fixes before the call, so native output
        ''' longer than that cannot come back. p1 is by reference and can be written back.
        ''' </summary>
        Public Declare Function RY3_Find Lib "NetRockey3Client" Alias "RY3_Find" (<MarshalAs(UnmanagedType.VBByRefStr)> ByRef p0 As String, ByRef p1 As Integer) As Integer
        ''' <summary>
        ''' A return code equal to this zero value signals success.
        ''' </summary>
        Public Const RY3_Success As Integer = 0
        ''' <summary>
        ''' p0 is passed by reference so the native side can write into it, whereas RY3_Close takes
        ''' the same position by value.
        ''' </summary>
        Public Declare Function RY3_Open Lib "NetRockey3Client" Alias "RY3_Open" (ByRef p0 As Integer, ByVal p1 As Integer) As Integer
        ''' <summary>
        ''' The native library is loaded when a declared function is first called, so a missing file
        ''' surfaces as DllNotFoundException at that call, not at startup.
        ''' </summary>
        Public Declare Function RY3_Close Lib "NetRockey3Client" Alias "RY3_Close" (ByVal p0 As Integer, ByVal p1 As Integer) As Integer
        ''' <summary>
        ''' p1 follows the same buffer rule as in RY3_Find: size the string before the call.
        ''' </summary>
        Public Declare Function RY3_GetHardID Lib "NetRockey3Client" Alias "RY3_GetHardID" (ByVal p0 As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef p1 As String) As Integer
        ''' <summary>
        ''' A ByRef Byte parameter passes the address of one byte. Giving it the first element of a
        ''' byte array lets native code use the array from its start, and the array must be large
        ''' enough for everything the call reads or writes.
        ''' </summary>
        Public Declare Function RY3_GenRandom Lib "NetRockey3Client" Alias "RY3_GenRandom" (ByVal p0 As Integer, ByVal p1 As Integer, ByRef p2 As Byte) As Integer
        Public Declare Function RY3_GetFreeSize Lib "NetRockey3Client" Alias "RY3_GetFreeSize" (ByVal p0 As Integer, ByRef p1 As Integer) As Integer
        Public Declare Function RY3_LEDControl Lib "NetRockey3Client" Alias "RY3_LEDControl" (ByVal p0 As Integer, ByVal p1 As Integer) As Integer
        ''' <summary>
        ''' RY3_Read, RY3_Write and RY3_ReadShare all use that byte-array convention for p2, with
        ''' plain Integers around it.
        ''' </summary>
        Public Declare Function RY3_Read Lib "NetRockey3Client" Alias "RY3_Read" (ByVal p0 As Integer, ByVal p1 As Integer, ByRef p2 As Byte, ByVal p3 As Integer) As Integer
        Public Declare Function RY3_Write Lib "NetRockey3Client" Alias "RY3_Write" (ByVal p0 As Integer, ByVal p1 As Integer, ByRef p2 As Byte, ByVal p3 As Integer) As Integer
        Public Declare Function RY3_ReadShare Lib "NetRockey3Client" Alias "RY3_ReadShare" (ByVal p0 As Integer, ByVal p1 As Integer, ByRef p2 As Byte, ByVal p3 As Integer) As Integer
        ''' <summary>
        ''' p2 and p4 are byte buffers, and p5 is an Integer the native side may write back.
        ''' </summary>
        Public Declare Function RY3_ExecuteFile Lib "NetRockey3Client" Alias "RY3_ExecuteFile" (ByVal p0 As Integer, ByVal p1 As Integer, ByRef p2 As Byte, ByVal p3 As Integer, ByRef p4 As Byte, ByRef p5 As Integer) As Integer
        Public Declare Function RY3_PrivateDecrypt Lib "NetRockey3Client" Alias "RY3_PrivateDecrypt" (ByVal p0 As Integer, ByVal p1 As Integer, ByRef p2 As Byte, ByVal p3 As Integer) As Integer
        ''' <summary>
        ''' An MD5 digest is 16 bytes and a SHA-1 digest 20, so a buffer meant to receive either
        ''' must be at least that long.
        ''' </summary>
        Public Declare Function RY3_MD5 Lib "NetRockey3Client" Alias "RY3_MD5" (ByVal p0 As Integer, ByRef p1 As Byte, ByVal p2 As Integer, ByRef p3 As Byte) As Integer
        Public Declare Function RY3_SHA1 Lib "NetRockey3Client" Alias "RY3_SHA1" (ByVal p0 As Integer, ByRef p1 As Byte, ByVal p2 As Integer, ByRef p3 As Byte) As Integer
        ''' <summary>
        ''' p1 is a single Byte passed by value, while RY3_CloseNetMod below takes its p0 by
        ''' reference.
        ''' </summary>
        Public Declare Function RY3_OpenNetMod Lib "NetRockey3Client" Alias "RY3_OpenNetMod" (ByVal p0 As Integer, ByVal p1 As Byte) As Integer
        Public Declare Function RY3_CloseNetMod Lib "NetRockey3Client" Alias "RY3_CloseNetMod" (ByRef p0 As Integer, ByVal p1 As Byte) As Integer
        ''' <summary>
        ''' The numbered error codes are all negative, so none of them equals RY3_Success.
        ''' </summary>
        Public Const RY3_Error01 As Integer = -268435455
        Public Const RY3_Error02 As Integer = -268435454
        Public Const RY3_Error03 As Integer = -268435453
        Public Const RY3_Error04 As Integer = -268435452
        Public Const RY3_Error05 As Integer = -268435451
        Public Const RY3_Error06 As Integer = -268435450
        Public Const RY3_Error07 As Integer = -268435449
        Public Const RY3_Error08 As Integer = -268435448
        Public Const RY3_Error09 As Integer = -268435447
        Public Const RY3_Error10 As Integer = -268435446
        Public Const RY3_Error11 As Integer = -268435445
        Public Const RY3_Error12 As Integer = -268432384
        Public Const RY3_Error13 As Integer = -268435443
        Public Const RY3_Error14 As Integer = -268435442
        Public Const RY3_Error15 As Integer = -268435441
        Public Const RY3_Error16 As Integer = -268435440
        Public Const RY3_Error17 As Integer = -268435439
        Public Const RY3_Error18 As Integer = -268435438
        Public Const RY3_Error19 As Integer = -268435437
        Public Const RY3_Error20 As Integer = -268435436
        Public Const RY3_Error21 As Integer = -268435435
        Public Const RY3_Error22 As Integer = -268435434
        Public Const RY3_Error23 As Integer = -268435433
        Public Const RY3_Error24 As Integer = -268435432
        Public Const RY3_Error25 As Integer = -268435431
        ''' <summary>
        ''' RY3_ErrorUnknown is -1, far from the numbered codes, so a check for it needs its own
        ''' comparison.
        ''' </summary>
        Public Const RY3_ErrorUnknown As Integer = -1
        Public Const RY3_Error26 As Integer = -268435430
        Public Const RY3_Error27 As Integer = -268435429
        Public Const RY3_Error28 As Integer = -268435428
        Public Const RY3_Error29 As Integer = -268435427
        Public Const RY3_Error30 As Integer = -268435426
        Public Const RY3_Error31 As Integer = -268435425
        Public Const RY3_Error32 As Integer = -268435424
        Public Const RY3_Error33 As Integer = -268435423
        Public Const RY3_Error34 As Integer = -268435422
        Public Const RY3_Error35 As Integer = -268435421
        Public Const RY3_Error36 As Integer = -268435420
        Public Const RY3_Error37 As Integer = -268435419
        Public Const RY3_Error38 As Integer = -268435418
        Public Const RY3_Error39 As Integer = -268435417
        ''' <summary>
        ''' These values overlap numerically with the status codes, with RY3_Value00 equal to
        ''' RY3_Success, so a returned status should be compared with the RY3_Success and RY3_Error
        ''' names rather than these.
        ''' </summary>
        Public Const RY3_Value00 As Integer = 0
        Public Const RY3_Value01 As Integer = 1
        Public Const RY3_Value02 As Integer = 2
        Public Const RY3_Value03 As Integer = 3
        Public Const RY3_Value04 As Integer = 4
        Public Const RY3_Value05 As Integer = 5
        Public Const RY3_Value06 As Integer = 6
        Public Const RY3_Value07 As Integer = 7
        Public Const RY3_Value08 As Integer = 8
        Public Const RY3_Value09 As Integer = 9
        Public Const RY3_Value10 As Integer = 10
        Public Const RY3_Value11 As Integer = 11
        Public Const RY3_Value12 As Integer = &HC00
        Public Const RY3_Value13 As Integer = 13
        Public Const RY3_Value14 As Integer = 14
        Public Const RY3_Value15 As Integer = 15
        Public Const RY3_Value16 As Integer = 16
        Public Const RY3_Value17 As Integer = 17
        Public Const RY3_Value18 As Integer = 18
        Public Const RY3_Value19 As Integer = 19
        Public Const RY3_Value20 As Integer = 20
        Public Const RY3_Value21 As Integer = 21
        Public Const RY3_Value22 As Integer = 22
        ''' <summary>
        ''' The three mode constants equal 1, 2 and 3, the same values as RY3_Value01 to
        ''' RY3_Value03.
        ''' </summary>
        Public Const RY3_Mode1 As Integer = 1
        Public Const RY3_Mode2 As Integer = 2
        Public Const RY3_Mode3 As Integer = 3
    End Module
End Namespace
