''' <summary>
''' Tools > Options: its colour picker.
''' </summary>
Public Class OptionsTests

    <Fact>
    Public Sub AColourPickedAndAppliedIsKeptInTheSettings()
        UI.Run(Sub()
                   UI.StartProgram()
                   Dim dlg As New FOptions()
                   dlg.Show()
                   ' The swatch and the name label of colour row 3; both open the same modal
                   ' colour list when clicked.
                   Dim swatch As Label = dlg.Controls.Find("LabColor3", True)(0)
                   Dim nameLabel As Label = dlg.Controls.Find("LabelColorName3", True)(0)
                   ' The handler picks Navy in the modal list and accepts it, while the click on
                   ' the swatch opens that list.
                   UI.WhileModal(Sub(f)
                                     CType(f.Controls.Find("ListColors", True)(0), ListBox).SelectedItem = "Navy"
                                     f.DialogResult = DialogResult.OK
                                 End Sub,
                                 Sub() UI.Click(swatch, 2, 2))
                   ' Clicking the name label instead sets the text colour of the same row, so it
                   ' gets a separate choice, Yellow.
                   UI.WhileModal(Sub(f)
                                     CType(f.Controls.Find("ListColors", True)(0), ListBox).SelectedItem = "Yellow"
                                     f.DialogResult = DialogResult.OK
                                 End Sub,
                                 Sub() UI.Click(nameLabel, 2, 2))
                   ' The swatch shows the pick before Apply, while the settings still hold the old
                   ' value.
                   Assert.Equal(Color.Navy.ToArgb(), swatch.BackColor.ToArgb())
                   CType(dlg.Controls.Find("ButtonApply", True)(0), Button).PerformClick()
                   dlg.Close()

                   Assert.Equal(Color.Navy, Globals.Options.GraphColumnColor(3))
                   Assert.Equal(Color.Yellow, Globals.Options.GraphTextColor(3))
                   Globals.WriteOptionsXML()
                   ' Changing the name after writing and then reading back must restore Navy, so
                   ' ReadOptionsXML replaces the in-memory value rather than keeping it.
                   Globals.Options.GraphColumnColorName(3) = "Gold"
                   Globals.ReadOptionsXML()
                   Assert.Equal(Color.Navy, Globals.Options.GraphColumnColor(3))
               End Sub)
    End Sub

End Class
