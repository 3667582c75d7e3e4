''' <summary>
''' Holds the user settings that Globals writes to and reads from XML: overlay switches, display
''' flags, graph colours, recent files and window placement. XmlSerializer calls the parameterless
''' constructor and then sets whatever public fields and read/write properties the file holds.
''' Anything missing from the file keeps its constructor or initialiser value.
''' </summary>
<Serializable()> Public Class MapGfxOverlays

    Public Enum OverlayType
        BonusGL
        Forest
        Jungle
        Hills
        Mountains
        PineForest
        SnowyMountains
        Marsh
        Volcanos
        StartLocs
    End Enum

    ''' <summary>
    ''' Every flag starts True, so an overlay missing from a saved file stays shown.
    ''' </summary>
    Public SwitchAll As Boolean
    Public BonusGL As Boolean
    Public Forest As Boolean
    Public Jungle As Boolean
    Public Hills As Boolean
    Public Mountains As Boolean
    Public PineForest As Boolean
    Public SnowyMountains As Boolean
    Public Marsh As Boolean
    Public Volcanos As Boolean
    Public StartLocs As Boolean
    Public Resources As Boolean


    Public Sub New()

        SwitchAll = True
        BonusGL = True
        Forest = True
        Jungle = True
        Hills = True
        Mountains = True
        PineForest = True
        SnowyMountains = True
        Marsh = True
        Volcanos = True
        StartLocs = True
        Resources = True

    End Sub
End Class

<Serializable()> Public Class Options

  Private msFilePath As String                                            ' Path+filename for xml file containing these settings
  Private mfShowInternalCords As Boolean = False                          ' mapOptions page variables
  Private mfShowResDesc As Boolean = True                                 ' user to select which internals to view
  Private mfShowContDesc As Boolean = False
  Private mfUpdateMiniMap As Boolean = True
  Private msRootCiv3Path As String
  Private mlNoOutputStrings As Integer

  ''' <summary>
  ''' Public fields are used so that XmlSerializer saves them. Private fields such as msFilePath are
  ''' never written.
  ''' </summary>
  Public mOverlays As New MapGfxOverlays

  ''' <summary>
  ''' There are 17 slots, 0 to 16. Graph's createBrushes reads column colours 1 to 16.
  ''' </summary>
  Public msColorsGraphNames(16) As String                ' Colors held as strings - designed so that they can be
  Public msColorsGraphText(16) As String                 ' saved to XML than read across to .net Color Constants  - XML does not support colour

  Public PrefsMapMakerMain As New FormPreferences        ' form settings variables
  Public PrefsMiniMap As New FormPreferences
  Public PrefsOptions As New FormPreferencesTabbed
  Public PrefsAnalyse As New FormPreferences
  Public PrefsMapPage As New FormPreferencesTabbed
  Public PrefsTilePage As New FormPreferencesTabbed
  Public PrefsColorPicker As New FormPreferences

    ''' <summary>
    ''' Six slots, 0 to 5, with slot 0 the most recent.
    ''' </summary>
    Public msPrevFilePathList(5) As String                 'Recent Files

  Default Public ReadOnly Property PrevFileNameList(ByVal No As Integer) As String
    Get
      ' Empty slots give "" rather than Nothing.
      If msPrevFilePathList(No) Is Nothing = False Then
        Return FilenameFromPath(msPrevFilePathList(No))
      End If
      Return ""
    End Get
  End Property

  Public Sub AddFilePath(ByVal FilePath2Add As String)
    ' Only paths with a directory separator after the first character are recorded. Other paths
    ' are ignored.
    If FilePath2Add.LastIndexOf(IO.Path.DirectorySeparatorChar) > 0 Then
      'See if it already exists
      Dim i As Integer
      ' Starting at 5 means a new path shifts slots 0 to 4 down and drops slot 5. A path already
      ' at slot i shifts only slots 0 to i-1, so with [A,B,C,...], adding C gives [C,A,B,...] and
      ' nothing is duplicated.
      Dim iOK As Integer = 5
      For i = 0 To 5
        If msPrevFilePathList(i) = FilePath2Add Then  'It exists so remove it
          iOK = i
          Exit For
        End If
      Next
      For i = iOK - 1 To 0 Step -1
        msPrevFilePathList(i + 1) = msPrevFilePathList(i)
      Next
      msPrevFilePathList(0) = FilePath2Add
    End If
  End Sub

  'Default Values
  Public Sub New()
    ' This is rebuilt on every construction in the startup folder, since the read-only FilePath is
    ' not saved.
    Me.msFilePath = Application.StartupPath & "\mapmakerConfig.xml"
  End Sub

  Public ReadOnly Property FilePath() As String    ' Location for XML saved options file
    Get
      FilePath = msFilePath
    End Get
  End Property

  ''' <summary>
  ''' Fills only the 17 colour pairs; other settings keep their initial values.
  ''' </summary>
  Public Sub createDefaultSettings()     ' method to create new options block, initialised with default values

    Dim i As Integer

    For i = 0 To 16
      msColorsGraphNames(i) = getDefaultColumnColourName(i)
      msColorsGraphText(i) = getDefaultTextColourName(i)
    Next
  End Sub

  Public Property ShowInternalCords() As Boolean
    Get
      ShowInternalCords = mfShowInternalCords
    End Get
    Set(ByVal newVal As Boolean)
      mfShowInternalCords = newVal
    End Set
  End Property

  Public Property NoOutputStrings() As Integer
    Get
      NoOutputStrings = mlNoOutputStrings
    End Get
    Set(ByVal Value As Integer)
      mlNoOutputStrings = Value
    End Set
  End Property

  Public Property ShowResDesc() As Boolean
    Get
      ShowResDesc = mfShowResDesc
    End Get
    Set(ByVal newVal As Boolean)
      mfShowResDesc = newVal
    End Set
  End Property

  Public Property ShowContDesc() As Boolean
    Get
      ShowContDesc = mfShowContDesc
    End Get
    Set(ByVal newVal As Boolean)
      mfShowContDesc = newVal
    End Set
  End Property

  Public Property UpdateMiniMap() As Boolean
    Get
      UpdateMiniMap = mfUpdateMiniMap
    End Get
    Set(ByVal newVal As Boolean)
      mfUpdateMiniMap = newVal
    End Set
  End Property

  Public Property RootCiv3Path() As String
    Get
      RootCiv3Path = msRootCiv3Path
    End Get
    Set(ByVal newVal As String)
      msRootCiv3Path = newVal
    End Set
  End Property

  Public ReadOnly Property GraphColumnColor(ByVal colorNo As Integer) As Color
    Get
      Dim color As Color = Color.FromName(msColorsGraphNames(colorNo))
      ' An unknown name gives a colour with ARGB 0, so the text is parsed as hex. "FF0000FF"
      ' becomes -16776961, which is opaque blue. Text that is neither a colour name nor hex makes
      ' Convert.ToInt32 throw.
      If color.ToArgb = 0 Then  'Colour may have been saved as integer DWORD from which it was created
        GraphColumnColor = Color.FromArgb(Convert.ToInt32(msColorsGraphNames(colorNo), 16))
      Else
        GraphColumnColor = color
      End If
    End Get
  End Property

  Public ReadOnly Property GraphTextColor(ByVal colorNo As Integer) As Color
    Get
      Dim color As Color = Color.FromName(msColorsGraphText(colorNo))
      ' Parses in the same way as GraphColumnColor.
      If color.ToArgb = 0 Then  'Colour may have been saved as integer DWORD from which it was created
        GraphTextColor = Color.FromArgb(Convert.ToInt32(msColorsGraphText(colorNo), 16))
      Else
        GraphTextColor = color
      End If
    End Get
  End Property

  Public Property GraphColumnColorName(ByVal colorNo As Integer) As String
    Get
      Return msColorsGraphNames(colorNo)
    End Get
    Set(ByVal Value As String)
      msColorsGraphNames(colorNo) = Value
    End Set
  End Property

  Public Property GraphTextColorName(ByVal colorNo As Integer) As String
    Get
      Return msColorsGraphText(colorNo)
    End Get
    Set(ByVal Value As String)
      msColorsGraphText(colorNo) = Value
    End Set
  End Property

  Private Function getDefaultColumnColourName(ByVal colorNo As Integer) As String

    ' Indexes outside 0 to 16 return Nothing.
    Select Case colorNo
      Case 0 : getDefaultColumnColourName = "SeaShell"
      Case 1 : getDefaultColumnColourName = "Red"
      Case 2 : getDefaultColumnColourName = "Blue"
      Case 3 : getDefaultColumnColourName = "Gold"
      Case 4 : getDefaultColumnColourName = "Green"
      Case 5 : getDefaultColumnColourName = "Purple"
      Case 6 : getDefaultColumnColourName = "OrangeRed"
      Case 7 : getDefaultColumnColourName = "DarkRed"
      Case 8 : getDefaultColumnColourName = "LimeGreen"
      Case 9 : getDefaultColumnColourName = "Tomato"
      Case 10 : getDefaultColumnColourName = "RoyalBlue"
      Case 11 : getDefaultColumnColourName = "Yellow"
      Case 12 : getDefaultColumnColourName = "Salmon"
      Case 13 : getDefaultColumnColourName = "DarkSeaGreen"
      Case 14 : getDefaultColumnColourName = "Orange"
      Case 15 : getDefaultColumnColourName = "Orchid"
      Case 16 : getDefaultColumnColourName = "Lime"
    End Select

  End Function

  Private Function getDefaultTextColourName(ByVal colorNo As Integer) As String

    ' Each text colour pairs with the column colour of the same index: black on SeaShell, Gold,
    ' LimeGreen, Yellow and Lime, white on the rest.
    Select Case colorNo
      Case 0 : Return "Black"
      Case 3 : Return "Black"
      Case 8 : Return "Black"
      Case 11 : Return "Black"
      Case 16 : Return "Black"
      Case Else : Return "White"
    End Select

  End Function


End Class
