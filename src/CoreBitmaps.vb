' Loads the resource icon sheet from the first art folder that holds it and cuts it into one 32x32
' texture brush per resource, which the default property serves. loadBitmaps drives the steps:
' getArtPath searches the root paths in order, and getBitmapFromPCX decodes the PCX through the
' FreeImage wrapper. makeTransparentByColor then clears magenta and dark magenta. Each 50x50 cell
' found by SrcRectResources is scaled onto a black 32x32 bitmap whose black is made transparent.
' Brushes exist only after a load that found the file.
Imports System.IO

Public Class CoreBitmaps
    Private mResourceBrushes() As TextureBrush
    Private mlNoResourceBrushes As Integer


#Region "Properties"
    Default Public ReadOnly Property getResGfx(ByVal resID As Integer) As TextureBrush
        Get
            ' IDs past the loaded count get the last brush instead of failing, so extra resource
            ' types still draw something.
            If resID <= mlNoResourceBrushes - 1 Then
                Return mResourceBrushes(resID)
            Else
                Return mResourceBrushes(mlNoResourceBrushes - 1) 'return the last one!
            End If
        End Get
    End Property
#End Region

#Region "Methods"
    Private Enum colorTypes
        MagentaAndDarkMagenta
        MagentaAndLimeGreen
        MagentaAndalmostLimeGreen
    End Enum

    ''' <summary>
    ''' FreeImage decodes the PCX, then writes its pixels top-down as 32 bits a pixel straight into
    ''' a new Bitmap's locked buffer.
    ''' </summary>
    Private Shared Function getBitmapFromPCX(ByVal iFileName As String) As Bitmap
        'Purpose : Uses Freeimage.dll to load pcx files into a bitmap.
        Try
            Dim iType As freeImage_Wrapper.FIF = freeImage_Wrapper.FIF.FIF_PCX

            'Load PCX image using Freeimage.dll
            Dim loadedbitmap As IntPtr = freeImage_Wrapper.FreeImage_Load(iType, iFileName, 0)

            Dim bitmapDotNet As Bitmap = New Bitmap(Convert.ToInt32(freeImage_Wrapper.FreeImage_GetWidth(loadedbitmap)), Convert.ToInt32(freeImage_Wrapper.FreeImage_GetHeight(loadedbitmap)))
            Dim bits As Imaging.BitmapData = bitmapDotNet.LockBits(New Rectangle(0, 0, bitmapDotNet.Width, bitmapDotNet.Height), _
                Imaging.ImageLockMode.WriteOnly, Imaging.PixelFormat.Format32bppArgb)
            ' The masks place red, green and blue where Format32bppArgb expects them, and the
            ' final True asks for top-down rows to match Scan0.
            freeImage_Wrapper.FreeImage_ConvertToRawBits(bits.Scan0, loadedbitmap, bits.Stride, 32, &HFF0000, &HFF00, &HFF, True)
            bitmapDotNet.UnlockBits(bits)

            'Release all structures that are being used by Freeimage.dll
            freeImage_Wrapper.FreeImage_Unload(loadedbitmap)

            Return bitmapDotNet

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Root paths are tried in order and the first existing file wins. When none exists,
    ''' IgnoreNulls returns an empty string; otherwise it throws, naming the last path tried.
    ''' </summary>
    Private Shared Function getArtPath(ByVal sRootArtPath() As String, ByVal sFileName As String, ByVal IgnoreNulls As Boolean) As String
        Dim lCount As Integer
        Dim lResourcesExists As Boolean
        Dim sPath As String
        For lCount = 0 To sRootArtPath.GetUpperBound(0)
            sPath = sRootArtPath(lCount) & "Art\" & sFileName
            If File.Exists(sPath) Then
                lResourcesExists = True
                Exit For
            End If
        Next
        If Not lResourcesExists Then
            'get outta here if required...
            If Not IgnoreNulls Then
                Throw New Exception("File Not Found! " & sPath)
            Else
                sPath = ""
            End If
        End If
        Return sPath
    End Function

    ''' <summary>
    ''' Returns True even when the file is absent under IgnoreNulls; in that case the brush array is
    ''' left untouched, so brushes from an earlier call stay in use.
    ''' </summary>
    Public Function loadBitmaps(ByVal sRootArtPath() As String, ByVal NoOfResources As Integer, ByVal IgnoreNulls As Boolean) As Boolean
        Dim i As Integer
        Dim fRetval As Boolean

        Dim bmpTempFile As Bitmap 'holds the basic pcx file...
        Dim grTemp As Graphics

        Dim bmpToUse As Bitmap

        Dim sFileName, sModLoad As String
        If DebugSwitch.TraceInfo Then
            ' Only the trace label depends on IgnoreNulls: True is reported as a Scenario load,
            ' False as a Core load.
            If IgnoreNulls Then
                sModLoad = "Scenario"
            Else
                sModLoad = "Core"
            End If
            Trace.WriteLine("Loading " & sModLoad & " Bitmaps: from:")
            Trace.Indent()
            For i = 0 To sRootArtPath.GetUpperBound(0)
                Trace.WriteLine(Globals.Options.RootCiv3Path & sRootArtPath(i) & "Art\")
            Next
            Trace.Unindent()
        End If

        fRetval = False

        'LOAD THE RESOURCES

        sFileName = getArtPath(sRootArtPath, "resources.pcx", IgnoreNulls)
        If sFileName <> "" Then
            'load graphic files; as they are 1/2 tiles wide, load into a larger image before changing
            'into sized graphics for displayin
            'then...
            bmpTempFile = getBitmapFromPCX(sFileName)
            makeTransparentByColor(bmpTempFile, colorTypes.MagentaAndDarkMagenta)

            ' One brush per resource ID, matching the cell order SrcRectResources assumes.
            ReDim mResourceBrushes(NoOfResources - 1)
            mlNoResourceBrushes = NoOfResources
            For i = 0 To NoOfResources - 1
                bmpToUse = New Bitmap(32, 32, Imaging.PixelFormat.Format32bppArgb)
                grTemp = Graphics.FromImage(bmpToUse)
                ' Clearing to black and then making black transparent turns the sheet's cleared
                ' areas transparent; any pure-black pixel inside an icon also becomes transparent.
                grTemp.Clear(Color.Black)
                ' Each 50x50 source cell is scaled to fill the 32x32 bitmap.
                grTemp.DrawImage(bmpTempFile, New Rectangle(0, 0, 32, 32), SrcRectResources(i), GraphicsUnit.Pixel)
                grTemp.Dispose()
                bmpToUse.MakeTransparent(Color.Black)
                ' The brush is built before the source bitmap is disposed on the next line.
                mResourceBrushes(i) = New TextureBrush(bmpToUse)
                bmpToUse.Dispose()
            Next i
            bmpTempFile.Dispose()
        End If
        fRetval = True

        loadBitmaps = fRetval
    End Function

    Private Shared Function Magenta() As Color
        Return Color.FromArgb(255, 0, 255)
    End Function
    Private Shared Function DarkMagenta() As Color
        Return Color.FromArgb(200, 0, 200)
    End Function
    Private Shared Function LimeGreen() As Color
        Return Color.FromArgb(0, 255, 0)
    End Function
    Private Shared Function almostLimeGreen() As Color
        Return Color.FromArgb(0, 254, 0)
    End Function

    ''' <summary>
    ''' Magenta is always cleared. A second key colour is then chosen, and any value other than the
    ''' first two falls through to almostLimeGreen.
    ''' </summary>
    Private Shared Sub makeTransparentByColor(ByRef bmap2makeTransparent As Bitmap, ByVal colors2make As colorTypes)
        bmap2makeTransparent.MakeTransparent(Magenta)
        If colors2make = colorTypes.MagentaAndDarkMagenta Then
            bmap2makeTransparent.MakeTransparent(DarkMagenta)
        ElseIf colors2make = colorTypes.MagentaAndLimeGreen Then
            bmap2makeTransparent.MakeTransparent(LimeGreen)
        Else
            bmap2makeTransparent.MakeTransparent(almostLimeGreen)
        End If
    End Sub

    ''' <summary>
    ''' The sheet is a grid six cells wide of 50x50 pixels: resource 8 is column 8 Mod 6 = 2 and row
    ''' 8 \ 6 = 1, giving X=100, Y=50.
    ''' </summary>
    Private Shared Function SrcRectResources(ByVal resourceID As Integer) As Rectangle
        With SrcRectResources
            .X = (resourceID Mod 6) * 50
            .Width = 50
            .Y = (resourceID \ 6) * 50
            .Height = 50
        End With
    End Function
#End Region

End Class
