' Records whether a continent is land and how many tiles it has, set either directly or by reading
' two 32-bit integers from a byte array.
Option Strict On
Public Class Continent

#Region "Private Data"
    Private mfLand As Boolean
    Private mlNoTiles As Integer
#End Region

#Region "Constructors"
    Public Sub New(ByVal IsLand As Boolean)
        mfLand = IsLand
    End Sub

    Public Sub New(ByVal noTiles As Integer, ByVal IsLand As Boolean)
        mlNoTiles = noTiles
        mfLand = IsLand
    End Sub

    ''' <summary>
    ''' Bytes 0 to 3 give the land flag, where only the value 1 means land; bytes 4 to 7 give the
    ''' tile count. The array needs at least 8 bytes.
    ''' </summary>
    Public Sub New(ByVal byteArray() As Byte)
        Dim lOffset As Integer = 0
        mfLand = (BitConverter.ToInt32(byteArray, lOffset) = 1)
        lOffset += 4
        mlNoTiles = BitConverter.ToInt32(byteArray, lOffset)
        lOffset += 4
    End Sub
#End Region

#Region "Methods"
    Public Function getByteArray4Write() As Byte()
        Return Nothing
    End Function
#End Region
End Class
