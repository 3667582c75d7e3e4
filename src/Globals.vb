''' <summary>
''' Holds the application's shared state and starts it up. Main shows a splash form, sets the trace
''' level from the command line, opens the log file, then runs the main window until it closes. The
''' property, tile and mini-map windows exist one at a time. Each is built on first use, or again
''' after it has been disposed, and is owned by the main window. The user settings live in one
''' Options object: ReadOptionsXML replaces it from the XML file and WriteOptionsXML saves it back.
''' </summary>
Public Class Globals

  Private Shared theMiniMap As FMiniMap
  Private Shared theMainWindow As FMapMakerMain
  Private Shared theMapPropertyPage As FPropertyPageMap
  Private Shared theTilePropertyPage As FPropertyPageTile

  Private Shared mOutput As New OutputControl
  Private Shared myOptions As New Options

  ''' <summary>
  ''' The switch is named "DebugSwitch", so .NET can take its starting level from the application
  ''' config file. setDebugSwitch only changes that level when there are no arguments or the first
  ''' argument is recognised.
  ''' </summary>
  Private Shared mDebugSwitch As New TraceSwitch("DebugSwitch", "Debug Log Level")

  <STAThread()> _
  Shared Sub Main()

    ' The splash is refreshed so that it paints at once, before the slower startup work and before
    ' any message loop runs.
    Dim frm As New FSplashLoad
        frm.Show()
        frm.Refresh()

        ' The level must be set before writeLogFileIntro, because the intro writes DebugLogLevel
        ' into the log.
        setDebugSwitch()
        writeLogFileIntro()

        theMainWindow = New FMapMakerMain
        ' Application.Run blocks here until the main window closes, so the lines below run only at
        ' shutdown.
        Application.Run(theMainWindow)

        ' Balances the Trace.Indent at the end of writeLogFileIntro.
        Trace.Unindent()    'being very good with our debug messages!!
        Trace.WriteLine("Exiting Main")

        Trace.Close()
    End Sub


  '=====================================
  ' Class Properties - list of class properties with a handler function for each
  '=====================================

  Public Shared Property DebugSwitch() As TraceSwitch
    Get
      Return mDebugSwitch
    End Get
    Set(ByVal Value As TraceSwitch)
      ' The message is written using the incoming switch's own level, before it replaces the old
      ' one. Value must not be Nothing.
      Trace.WriteLineIf(Value.TraceError, "CHANGED DEBUG SWITCH TO " & Value.Level.ToString)
      mDebugSwitch = Value

    End Set
  End Property    'DebugSwitch


  Public Shared ReadOnly Property Options() As Options
    Get
      Return myOptions
    End Get
  End Property    'Options

  Public Shared ReadOnly Property Output() As OutputControl
        Get
            Return mOutput
        End Get
    End Property    'Output

  '==========================================================
  ' Properties to store References to open windows that may be singly instanced

  Public Shared ReadOnly Property MapPropertyPage() As FPropertyPageMap
    Get
      ' Closing the form disposes it, so the next read builds a fresh one. Setting Owner keeps the
      ' page in front of the main window and lets it minimise with it.
      If theMapPropertyPage Is Nothing _
        OrElse theMapPropertyPage.IsDisposed Then
        theMapPropertyPage = New FPropertyPageMap
                theMapPropertyPage.Owner = MapMakerMain
            End If
      Return theMapPropertyPage
    End Get
  End Property

  Public Shared ReadOnly Property TilePropertyPage() As FPropertyPageTile
    Get
      If theTilePropertyPage Is Nothing _
        OrElse theTilePropertyPage.IsDisposed Then
        theTilePropertyPage = New FPropertyPageTile
                theTilePropertyPage.Owner = MapMakerMain
            End If
      Return theTilePropertyPage
    End Get
  End Property

  Public Shared ReadOnly Property MiniMap() As FMiniMap
    Get
      If theMiniMap Is Nothing OrElse theMiniMap.IsDisposed Then
        theMiniMap = New FMiniMap
        theMiniMap.Owner = MapMakerMain
      End If
      Return theMiniMap
    End Get
  End Property

  Public Shared ReadOnly Property MapMakerMain() As FMapMakerMain
    Get
      ' The other window getters call this for their Owner, so reading them after the main window
      ' is disposed builds a new main window.
      If theMainWindow Is Nothing OrElse theMainWindow.IsDisposed Then
        theMainWindow = New FMapMakerMain
      End If
      Return theMainWindow
    End Get
  End Property

  Private Shared Sub setDebugSwitch()

    ' Index 0 holds the program path, so the first user argument is index 1. Only that argument is
    ' looked at, and case is ignored: "/WARNING" gives Warning. An unknown argument leaves the
    ' level as it was.
    Dim commandArgs() As String = Environment.GetCommandLineArgs

    If commandArgs.GetLength(0) > 1 Then
      Select Case commandArgs(1).ToLower
        Case "/off", "/0"
          DebugSwitch.Level = TraceLevel.Off
        Case "/error", "/1"
          DebugSwitch.Level = TraceLevel.Error
        Case "/warning", "/2"
          DebugSwitch.Level = TraceLevel.Warning
        Case "/info", "/3"
          DebugSwitch.Level = TraceLevel.Info
        Case "/verbose", "/4"
          DebugSwitch.Level = TraceLevel.Verbose
      End Select
    Else
      DebugSwitch.Level = TraceLevel.Verbose
    End If
  End Sub


  Private Shared Sub writeLogFileIntro()
    'Setup the trace log file
    Trace.Listeners.Add(New TextWriterTraceListener(IO.File.Create("debugLog.txt")))
    Trace.AutoFlush = True

    Trace.WriteLine("")
    Trace.WriteLine("")
    Trace.WriteLine("    MapMaker Log file. This file is overwritten during every session of civ3MapMaker, for bug reports be sure to save/copy this file immediately after the session raising the error ends.")
    Trace.WriteLine("    Logging has 5 levels; 0-off, 1-error, 2-warning, 3-info, 4-verbose. The default level is verbose, to change the level you can use the following command line switches;")
    Trace.WriteLine("    ""/0"" or ""/off"";""/1"" or ""/error""; ""/2"" or ""/warning""; ""/3"" or ""/info""; ""/4"" or ""/verbose"". Higher levels write more detailed information to this file, so for bug reports the most useful level is verbose.")
    Trace.WriteLine("")
    Trace.WriteLine("")
    Trace.WriteLine("Civ3MapMaker: session [" & Date.Now.ToString & "]")
    Trace.WriteLine("")
    Trace.WriteLine("DebugLogLevel=" & DebugSwitch.Level.ToString)
    Trace.WriteLine("Starting Main...")
    Trace.Indent()

  End Sub

  Public Shared Sub ReadOptionsXML()
    Dim tr As IO.StreamReader = Nothing
    Try
      ' The path comes from the current object, whose constructor builds it. Because FilePath is
      ' read-only, it is never taken from the file.
      Dim filepath As String = myOptions.FilePath
      If IO.File.Exists(filepath) Then
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Options))
        tr = New IO.StreamReader(filepath)
        ' The object is replaced, not filled in, so any Options reference taken before this call
        ' keeps the old settings.
        myOptions = xs.Deserialize(tr)
        tr.Close()
        Trace.WriteLine("Settings read from XML: " & filepath)
      Else
        myOptions.createDefaultSettings()
        Trace.WriteLine("Couldn't find XML settings! in: " & filepath & ", default settings created.")
      End If
    Catch ex As Exception
      ' If Deserialize throws, myOptions still holds the earlier object, and that object receives
      ' the defaults. The file is let go, so the settings can be written to it later.
      If tr IsNot Nothing Then tr.Close()
      MessageBox.Show("Error getting settings: " & sNL & ex.ToString & sDNL & "Default settings will be created", "IO Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
      myOptions.createDefaultSettings()
      Trace.WriteLine("Exception reading settings: " & ex.ToString & ", default settings created.")
    Finally

    End Try
  End Sub

  ''' <summary>
  ''' There is no error handling here: IO or serialization errors go to the caller. StreamWriter
  ''' overwrites the whole file.
  ''' </summary>
  Public Shared Sub WriteOptionsXML()
    Dim tw As IO.StreamWriter
    Dim xs As System.Xml.Serialization.XmlSerializer
    Dim filepath As String

    Trace.WriteLine("writing user preferences to XML")

    filepath = myOptions.FilePath
    xs = New System.Xml.Serialization.XmlSerializer(GetType(Options))
    tw = New IO.StreamWriter(filepath)
    xs.Serialize(tw, myOptions)
    tw.Close()

  End Sub

  ''' <summary>
  ''' Only pages that have been created are closed; the main window is left alone.
  ''' </summary>
  Public Shared Sub CloseForms()

    Trace.WriteLine("formManager.CloseForms [close all open shared Forms]")

    If theMiniMap IsNot Nothing Then
      theMiniMap.Close()
    End If
    If theMapPropertyPage IsNot Nothing Then
      theMapPropertyPage.Close()
    End If
    If theTilePropertyPage IsNot Nothing Then
      theTilePropertyPage.Close()
    End If
  End Sub


End Class
