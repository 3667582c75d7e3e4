''' <summary>
''' Describes one map resource: its name, its category, its icon number and a running total that
''' other code sets. It is built either from given values or from one fixed-layout byte record.
''' </summary>
Public Class Goods

    Enum resourceType
        Bonus
        Luxury
        Strategic
        Null
    End Enum

    Private msName As String, mlTotalNo As Integer
    Private mlType As resourceType, mlIcon As Integer

    Sub New(ByVal sName As String, ByVal resType As resourceType, ByVal IconNo As Integer)

        msName = sName
        mlType = resType
        mlIcon = IconNo
    End Sub

    ''' <summary>
    ''' The record layout is as follows. The name is ASCII in bytes 0 to 23, ending at the first
    ''' null, or taking all 24 characters if there is none. The type is an Int32 at offset 56 (24 +
    ''' 32) and the icon an Int32 at offset 68 (56 + 12), so at least 72 bytes are needed.
    ''' </summary>
    Sub New(ByVal bytearray() As Byte)

        Dim offset As Integer = 0
        Dim sCount As String = System.Text.Encoding.ASCII.GetString(bytearray, 0, 24)
        Dim i As Integer

        offset += 24
        For i = 0 To sCount.Length - 1
            If sCount(i) = Chr(0) Then Exit For
        Next

        msName = sCount.Substring(0, i)

        offset += 32

        ' The raw integer is stored without a range check, so values outside 0 to 3 stay as they
        ' are.
        mlType = BitConverter.ToInt32(bytearray, offset)

        offset += 12

        mlIcon = BitConverter.ToInt32(bytearray, offset)

    End Sub

    Public ReadOnly Property Name() As String

        Get
            Name = msName
        End Get

    End Property

    Public Property TotalNo() As Integer

        Get
            TotalNo = mlTotalNo
        End Get

        Set(ByVal value As Integer)
            mlTotalNo = value
        End Set

    End Property

    Public Property Type() As resourceType

        Get
            Type = mlType
        End Get

        Set(ByVal value As resourceType)
            mlType = value
        End Set

    End Property

    Public ReadOnly Property IconNo() As Integer

        Get

            IconNo = mlIcon

        End Get

    End Property


End Class
