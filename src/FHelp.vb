' Shows the readme.txt that sits beside the program's executable in a text box when the form
' loads. If the file is missing or can't be read, it shows a message with the path instead.
Option Strict On
Option Explicit On

Imports System.Windows.Forms

Public Class FHelp

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub FHelp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strPath As String = Application.StartupPath & "\readme.txt"
        Dim strReadMe As String

        If System.IO.File.Exists(strPath) Then
            ' Starts as Nothing so the Finally block can tell whether OpenText succeeded before it
            ' closes the reader.
            Dim fTextIn As System.IO.StreamReader = Nothing
            Try
                fTextIn = System.IO.File.OpenText(strPath)

                strReadMe = fTextIn.ReadToEnd

            Catch e1 As Exception
                Trace.WriteLineIf(DebugSwitch.TraceError, "   Error Reading 'readme.txt' from: " & strPath)
                strReadMe = sDNL & "Error reading readme.txt!" & sDNL & "full path: " & strPath
            Finally
                If fTextIn IsNot Nothing Then
                    fTextIn.Close()
                End If
            End Try
        Else
            ' Both failure messages include the full path, so the user can see where the file was
            ' looked for.
            strReadMe = sDNL & "Couldn't find readme.txt!" & sDNL & "expected to find it in: " & strPath
        End If
        TextReadMe.Text = strReadMe

        ' Puts the caret at the start of the text with nothing selected.
        With TextReadMe
            .SelectionStart = 0
            .SelectionLength = 0
        End With
    End Sub

End Class
