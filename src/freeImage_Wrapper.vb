Imports System.Runtime.InteropServices

''' <summary>
''' P/Invoke wrapper of the FreeImage library, which decodes the game's PCX art. Under Mono,
''' FenreTor.exe.config maps "FreeImage" to libfreeimage.so.3.
''' </summary>
Public Class freeImage_Wrapper

    Private Const FreeImageLib As String = "FreeImage"

    ''' <summary>
    ''' FreeImage's FREE_IMAGE_FORMAT values.
    ''' </summary>
    Public Enum FIF
        FIF_PCX = 10
    End Enum

    ''' <summary>
    ''' Returns the FreeImage bitmap, a pointer, or IntPtr.Zero when the file can't be decoded. The
    ''' path is handed on with the platform's separators.
    ''' </summary>
    Public Shared Function FreeImage_Load(ByVal fif As FIF, ByVal filename As String, ByVal flags As Integer) As IntPtr
        Return FreeImage_LoadFile(fif, filename.Replace("\"c, IO.Path.DirectorySeparatorChar), flags)
    End Function

    <DllImport(FreeImageLib, EntryPoint:="FreeImage_Load")> _
    Private Shared Function FreeImage_LoadFile(ByVal fif As FIF, ByVal filename As String, ByVal flags As Integer) As IntPtr
    End Function

    <DllImport(FreeImageLib)> _
    Public Shared Sub FreeImage_Unload(ByVal dib As IntPtr)
    End Sub

    <DllImport(FreeImageLib)> _
    Public Shared Function FreeImage_GetWidth(ByVal dib As IntPtr) As UInteger
    End Function

    <DllImport(FreeImageLib)> _
    Public Shared Function FreeImage_GetHeight(ByVal dib As IntPtr) As UInteger
    End Function

    ''' <summary>
    ''' Writes the bitmap's pixels into bits, pitch bytes a row, in bpp bits a pixel.
    ''' </summary>
    <DllImport(FreeImageLib)> _
    Public Shared Sub FreeImage_ConvertToRawBits(ByVal bits As IntPtr, ByVal dib As IntPtr, ByVal pitch As Integer, _
        ByVal bpp As UInteger, ByVal red_mask As UInteger, ByVal green_mask As UInteger, ByVal blue_mask As UInteger, _
        ByVal topdown As Boolean)
    End Sub

End Class
