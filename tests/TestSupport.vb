Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' form code on one thread with a message loop, as the program runs, and starts
''' the program once: the game folder is the stand-in stubs/civ3, then the main window loads.
''' </summary>
Friend Module UI

    Private mInvoker As Control
    Private mStarted As Boolean

    Private Const AnyMember As Reflection.BindingFlags = Reflection.BindingFlags.Public Or _
        Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static

    Public ReadOnly Property RepoRoot() As String
        Get
            Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
            Do Until Directory.Exists(Path.Combine(dir, "stubs"))
                dir = Path.GetDirectoryName(dir)
            Loop
            Return dir
        End Get
    End Property

    Public ReadOnly Property StubRoot() As String
        Get
            Return Path.Combine(RepoRoot, "stubs", "civ3") & Path.DirectorySeparatorChar
        End Get
    End Property

    Public Function Sample(ByVal ext As String) As String
        Return Path.Combine(StubRoot, "Maps", "sample." & ext)
    End Function

    Public Function TempFile(ByVal name As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "fenretor-tests")
        Directory.CreateDirectory(dir)
        Return Path.Combine(dir, name)
    End Function

    ''' <summary>
    ''' Runs action on the UI thread and waits for it; an exception in it fails the test.
    ''' </summary>
    Public Sub Run(ByVal action As Action)
        If mInvoker Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim t As New Thread(Sub()
                                    mInvoker = New Control()
                                    mInvoker.CreateControl()
                                    Dim h As IntPtr = mInvoker.Handle
                                    ready.Set()
                                    Application.Run()
                                End Sub)
            t.IsBackground = True
            t.SetApartmentState(ApartmentState.STA)
            t.Start()
            ready.WaitOne()
        End If
        Dim failure As Exception = Nothing
        mInvoker.Invoke(New MethodInvoker(Sub()
                                              Try
                                                  action()
                                              Catch ex As Exception
                                                  failure = ex
                                              End Try
                                          End Sub))
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Starts the program as Globals.Main does, once, with the game folder set to the stand-in.
    ''' </summary>
    Public Function StartProgram() As FMapMakerMain
        If Not mStarted Then
            Globals.Options.RootCiv3Path = StubRoot
            Globals.MapMakerMain.Show()
            Application.DoEvents()
            mStarted = True
        End If
        Return Globals.MapMakerMain
    End Function

    ''' <summary>
    ''' Opens a map in an editor the way File > Open does.
    ''' </summary>
    Public Function OpenEditor(ByVal fileName As String) As FEditor
        Dim main As FMapMakerMain = StartProgram()
        CallMember(main, "loadEditor", fileName)
        Application.DoEvents()
        Return main.ActiveEditorChild
    End Function

    Public Sub CloseEditors()
        For Each child As Form In Globals.MapMakerMain.MdiChildren
            child.Close()
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Calls a method of the program that the tests can't reach by name, as its menus and
    ''' handlers do.
    ''' </summary>
    Public Function CallMember(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim t As Type = target.GetType()
        Do
            For Each m As Reflection.MethodInfo In t.GetMethods(AnyMember Or Reflection.BindingFlags.DeclaredOnly)
                If m.Name = name AndAlso m.GetParameters().Length = args.Length Then Return m.Invoke(target, args)
            Next
            t = t.BaseType
        Loop
    End Function

    ''' <summary>
    ''' A field of the program (its controls, menu items and state) by name.
    ''' </summary>
    Public Function FieldOf(ByVal target As Object, ByVal name As String) As Object
        ' A WithEvents field is a property over a field named with a leading underscore.
        Dim t As Type = target.GetType()
        Do Until t.GetField("_" & name, AnyMember) IsNot Nothing OrElse t.GetField(name, AnyMember) IsNot Nothing
            t = t.BaseType
        Loop
        Return If(t.GetField("_" & name, AnyMember), t.GetField(name, AnyMember)).GetValue(target)
    End Function

    ''' <summary>
    ''' Runs action while a timer hands every modal window that opens (dialogs and message boxes)
    ''' to handler, which closes it. Returns the captions of the windows handed on.
    ''' </summary>
    Public Function WhileModal(ByVal handler As Action(Of Form), ByVal action As Action) As List(Of String)
        Dim captions As New List(Of String)
        Dim timer As New Windows.Forms.Timer()
        timer.Interval = 100
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       If f.Modal AndAlso f.Visible AndAlso f.DialogResult = DialogResult.None _
                                           AndAlso Not captions.Contains(f.Text & f.GetHashCode()) Then
                                           captions.Add(f.Text & f.GetHashCode())
                                           handler(f)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return captions
    End Function

    ''' <summary>
    ''' Closes each message box and dialog that opens with OK; returns their captions.
    ''' </summary>
    Public Function AnswerOK(ByVal action As Action) As String
        Return String.Join("|", WhileModal(Sub(f) f.DialogResult = DialogResult.OK, action))
    End Function

    ''' <summary>
    ''' A mouse press and release at a point of a control's client area, through its own mouse
    ''' events.
    ''' </summary>
    Public Sub Click(ByVal target As Control, ByVal x As Integer, ByVal y As Integer, _
            Optional ByVal button As MouseButtons = MouseButtons.Left, Optional ByVal release As Boolean = True)
        Dim e As New MouseEventArgs(button, 1, x, y, 0)
        CallMember(target, "OnMouseDown", e)
        If release Then CallMember(target, "OnMouseUp", e)
    End Sub

    Public Sub MouseMove(ByVal target As Control, ByVal x As Integer, ByVal y As Integer, _
            Optional ByVal button As MouseButtons = MouseButtons.None)
        CallMember(target, "OnMouseMove", New MouseEventArgs(button, 0, x, y, 0))
    End Sub

    ''' <summary>
    ''' The point of an editor's client area at the centre of tile (x, y), as the editor draws it.
    ''' </summary>
    Public Function TileCentre(ByVal editor As FEditor, ByVal x As Integer, ByVal y As Integer) As Point
        Return New Point(editor.ScreenLeft + x * 32 + (y And 1) * 16 + 16, editor.ScreenTop + y * 8 + 8)
    End Function

End Module
