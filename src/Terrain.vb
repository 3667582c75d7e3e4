''' <summary>
''' Holds a terrain's name and one allowed flag per resource. It can be built from a name alone,
''' from a string of "0" and "1" characters, or from a byte record. The record holds an Int32 count,
''' then a bitmask, then a 32-byte ASCII name. The default indexer answers whether a resource ID is
''' allowed: negative IDs count as allowed, and IDs past the array count as not allowed.
''' </summary>
Public Class Terrain

    Private msName As String

    Private mfAllowedResourcesArray() As Boolean

    Sub New(ByVal sName As String)

        msName = sName.Trim
        ' A terrain built from its name alone gets one slot holding False, so resource 0 is
        ' disallowed and higher IDs fall to the indexer's range check.
        ReDim mfAllowedResourcesArray(0)
    End Sub

    Sub New(ByVal sName As String, ByVal sAllowedFlags As String, ByVal lNoResources As Integer)

        Me.New(sName)
        ReDim mfAllowedResourcesArray(lNoResources - 1)
        Dim i As Integer

        For i = 0 To lNoResources - 1

            ' sAllowedFlags needs at least lNoResources characters, and only the character "1"
            ' marks a resource as allowed.
            mfAllowedResourcesArray(i) = (sAllowedFlags.Chars(i) = "1")
        Next

    End Sub
    Sub New(ByVal byteArray() As Byte)


        setData(byteArray)

    End Sub

    Private Sub setData(ByVal byteArray() As Byte)
        Dim iCounter, iResource, iByteCounter, iBitCounter, iBit, iNoBytes, NoResources As Integer
        Dim bytOut() As Byte
        Dim sName As String
        Dim encUnicode As System.Text.Encoding

        iCounter = 0
        NoResources = BitConverter.ToInt32(byteArray, iCounter) : iCounter += 4
        iNoBytes = NoResources \ 8
        ' Rounds the byte count up. For 10 resources, 10 / 8 = 1.25 is greater than 10 \ 8 = 1, so
        ' 2 bytes are read.
        If NoResources / 8 > NoResources \ 8 Then iNoBytes += 1
        ReDim bytOut(iNoBytes - 1)
        Array.Copy(byteArray, iCounter, bytOut, 0, iNoBytes)
        iCounter += iNoBytes
        ReDim mfAllowedResourcesArray(NoResources - 1)

        For iResource = 0 To NoResources - 1
            iByteCounter = iResource \ 8

            iBitCounter = (iResource Mod 8)
            iBit = Math.Pow(2, iBitCounter)
            ' Bits are read lowest first. Resource 9 is in byte 1, bit 1, so it is tested with
            ' mask 2.
            mfAllowedResourcesArray(iResource) = ((bytOut(iByteCounter) And iBit) = iBit)
        Next

        encUnicode = System.Text.ASCIIEncoding.ASCII
        sName = encUnicode.GetString(byteArray, iCounter, 32)

        For iCounter = 0 To sName.Length() - 1
            If sName.Chars(iCounter) = Chr(0) Then
                Exit For
            End If
        Next
        ' Cuts the name at the first NUL. With no NUL, the For loop leaves iCounter at 32 and all
        ' 32 characters are kept.
        msName = sName.Substring(0, iCounter)
    End Sub
    Public ReadOnly Property Name() As String
        Get
            Return Me.msName
        End Get
    End Property

    Default Public ReadOnly Property IsResourceAllowed(ByVal resourceID As Integer) As Boolean
        Get
            If resourceID <= -1 Then
                Return True

            ElseIf resourceID > mfAllowedResourcesArray.GetLength(0) - 1 Then
                Return False
            End If
            Return mfAllowedResourcesArray(resourceID)
        End Get
    End Property

End Class
