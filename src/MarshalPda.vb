Option Strict On
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports Microsoft.VisualBasic

''' <summary>
''' Wraps the Windows CE local-heap functions in coredll.dll to hand strings and integers to native
''' code. AllocHLocal gets zero-filled blocks, the StringTo and IntTo helpers fill them,
''' ReAllocHLocal resizes them and FreeHLocal releases them. Each block belongs to the caller until
''' it is passed to FreeHLocal. Neither this class nor its import holder can be instantiated.
''' </summary>
Public NotInheritable Class MarshalPda
    Private Sub New()
    End Sub

    Private Class WinApi
        Public Const LMEM_FIXED As Long = &H0
        Public Const LMEM_MOVEABLE As Long = &H2
        Public Const LMEM_ZEROINIT As Long = &H40
        Public Const LPTR As Long = &H40

        Private Sub New()
        End Sub

        <DllImport("coredll.dll", EntryPoint:="LocalAlloc", SetLastError:=True)> _
        Public Shared Function LocalAlloc(ByVal uFlags As Integer, ByVal uBytes As Integer) As IntPtr
        End Function 'LocalAlloc 

        <DllImport("coredll.dll", EntryPoint:="LocalFree", SetLastError:=True)> _
        Public Shared Function LocalFree(ByVal hMem As IntPtr) As IntPtr
        End Function 'LocalFree 

        <DllImport("coredll.dll", EntryPoint:="LocalReAlloc", SetLastError:=True)> _
        Public Shared Function LocalReAlloc(ByVal hMem As IntPtr, ByVal uBytes As Integer, ByVal fuFlags As Integer) As IntPtr
        End Function 'LocalReAlloc 

    End Class 'WinApi 


    ''' <summary>
    ''' Asks for LMEM_ZEROINIT memory so unused bytes read as zero. An exception from the call is
    ''' caught, and the function then returns IntPtr.Zero, the same as a failed allocation.
    ''' </summary>
    Public Shared Function AllocHLocal(ByVal cb As Integer) As IntPtr
        Try

            Return WinApi.LocalAlloc(WinApi.LMEM_ZEROINIT, cb)
        Catch ex As Exception

        End Try
    End Function 'AllocHLocal 

    Public Shared Sub FreeHLocal(ByVal hlocal As IntPtr)
        If hlocal = IntPtr.Zero Then
            Return
        End If

        ' LocalFree returns zero on success and the handle on failure, so a nonzero result raises
        ' the last Win32 error.
        If WinApi.LocalFree(hlocal).ToInt32() <> 0 Then

            Throw New Win32Exception(Marshal.GetLastWin32Error())
        End If

        hlocal = IntPtr.Zero

    End Sub 'FreeHLocal 


    Public Shared Function ReAllocHLocal(ByVal pv As IntPtr, ByVal cb As Integer) As IntPtr
        ' LMEM_MOVEABLE lets the block move, so callers must switch to the returned pointer. On a
        ' zero result the old block is left allocated.
        Dim retVal As IntPtr = WinApi.LocalReAlloc(pv, cb, WinApi.LMEM_MOVEABLE)

        If retVal = IntPtr.Zero Then
            Throw New OutOfMemoryException()
        End If

        Return retVal
    End Function 'ReAllocHLocal 


    Public Shared Function StringToHLocalUni(ByVal s As String) As IntPtr
        If s Is Nothing Then

            Return IntPtr.Zero
        End If
        Dim unilen As Integer = s.Length
        ' "abc" takes 8 bytes and only 6 are copied; the last 2 stay zero from LMEM_ZEROINIT,
        ' which supplies the terminator.
        Dim uniblen As Integer = 2 * (1 + unilen)
        '+1 for extra 0 terminator 
        Dim hsz As IntPtr = AllocHLocal(uniblen)

        If hsz = IntPtr.Zero Then

            Throw New OutOfMemoryException()
        End If

        Marshal.Copy(s.ToCharArray(), 0, hsz, s.Length)

        Return hsz

	End Function 'StringToHLocalUni 

	Public Shared Function IntToHLocalUni(ByVal s As Integer) As IntPtr
		If s = 0 Then
			Return IntPtr.Zero
		End If
		' An Integer's size is 4, so 10 zero-filled bytes are allocated and the value is written
		' into the first 4. Zero input returns IntPtr.Zero.
		Dim unilen As Integer = Marshal.SizeOf(s)
		Dim uniblen As Integer = 2 * (1 + unilen)
		'+1 for extra 0 terminator 
		Dim hsz As IntPtr = AllocHLocal(uniblen)

		If hsz = IntPtr.Zero Then
			Throw New OutOfMemoryException()
		End If
		Marshal.WriteInt32(hsz, s)
		Return hsz
	End Function 'IntToHLocalUni 
End Class 'MarshalPda 
