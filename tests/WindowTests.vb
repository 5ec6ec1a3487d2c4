Imports WindowsApplication1

''' <summary>
''' The main window: start, menu, closing, the log window and the target path filter.
''' </summary>
Public Class WindowTests
    ''' <summary>
    ''' The in-process check covers the icon, the menu texts and images, and the status texts. The
    ''' real run then polls xwininfo up to 100 times, 200 ms apart (about 20 seconds), for the
    ''' titled window. It stops early if the program exits, and in that case its error output
    ''' becomes the failure message.
    ''' </summary>
    <Fact>
    Public Sub StartShowsWindowWithIconMenuTitleAndStatus()
        Using form As fo_haupt = MainForm()
            Assert.Equal(16, form.Icon.Width)
            Assert.Equal({"Über", "Beenden"}, {form.HilfeToolStripMenuItem.Text, form.BeendenToolStripMenuItem.Text})
            Assert.NotNull(form.HilfeToolStripMenuItem.Image)
            Assert.NotNull(form.BeendenToolStripMenuItem.Image)
            Assert.Equal("manuell", form.tsslbl_modus.Text)
            Assert.Equal("nicht verbunden", form.tslbl_verbindung.Text)
        End Using

        Using program As Process = Process.Start(New ProcessStartInfo("mono", """" & ProgramFile & """") With {.UseShellExecute = False, .WorkingDirectory = NewProject(), .RedirectStandardError = True})
            Dim windows As String = ""
            For i As Integer = 1 To 100
                Dim xwininfo As Process = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                windows = xwininfo.StandardOutput.ReadToEnd()
                If windows.Contains("""STCOPY V1.1.0.24""") Or program.HasExited Then Exit For
                Threading.Thread.Sleep(200)
            Next
            Assert.False(program.HasExited, If(program.HasExited, program.StandardError.ReadToEnd(), ""))
            ' The process is killed before the window assertion, so a failed check does not leave
            ' the program running.
            program.Kill()
            Assert.Contains("""STCOPY V1.1.0.24""", windows)
        End Using
    End Sub

    ''' <summary>
    ''' "Über" must raise exactly one text. That text starts with the program title and contains the
    ''' executable path.
    ''' </summary>
    <Fact>
    Public Sub UeberShowsInfoWithProgramPath()
        Using form As fo_haupt = MainForm()
            Dim texts As List(Of String) = Raise(form.HilfeToolStripMenuItem, "OnClick")
            Assert.StartsWith("STCOPY V1.1.0.24", Assert.Single(texts))
            Assert.Contains("Anwendungspfad: " & Application.ExecutablePath, texts(0))
        End Using
    End Sub

    ''' <summary>
    ''' The button and the menu item each get a fresh form, and each must dispose it.
    ''' </summary>
    <Fact>
    Public Sub BeendenButtonAndMenuCloseWindow()
        Using form As fo_haupt = MainForm()
            Raise(form.bt_beenden, "OnClick")
            Assert.True(form.IsDisposed)
        End Using
        Using form As fo_haupt = MainForm()
            Raise(form.BeendenToolStripMenuItem, "OnClick")
            Assert.True(form.IsDisposed)
        End Using
    End Sub

    ''' <summary>
    ''' The log button stays disabled until a copy has run. The dialog callback reads the log box
    ''' and then clicks Schließen, so the modal dialog returns. The only collected text is
    ''' "Protokoll", and the shown log equals the form's protokoll field.
    ''' </summary>
    <Fact>
    Public Sub ProtokollShowsLogOfCopyAndSchliessenClosesIt()
        Dim root As String = NewProject()
        Using form As fo_haupt = MainForm()
            Assert.False(form.bt_protokoll.Enabled)
            form.rb_onlyivfile.Checked = True
            form.tb_quellpfad.Text = root & "/proj/A.iam"
            form.tb_neuerpfad.Text = root & "/out/P1"
            Raise(form.bt_kopiestart, "OnClick")
            Assert.True(form.bt_protokoll.Enabled)

            Dim shown As String = Nothing
            Dim texts As List(Of String) = Raise(form.bt_protokoll, "OnClick", onDialog:=Sub(dialog)
                                                                                              shown = CType(dialog, fo_protokoll).rtb_protokoll.Text
                                                                                              Raise(CType(dialog, fo_protokoll).bt_schliessen, "OnClick")
                                                                                          End Sub)
            Assert.Equal({"Protokoll"}, texts)
            Assert.Equal(form.protokoll, shown)
            Assert.Contains("Verarbeite TopObject: ", shown)
        End Using
    End Sub

    ''' <summary>
    ''' A file drop sets the source path and switches to file mode. Dropping plain text changes
    ''' neither box, so the source keeps /p/A.iam and the target stays empty.
    ''' </summary>
    <Fact>
    Public Sub DroppedFileSetsPathsAndOtherDataLeavesThem()
        Using form As fo_haupt = MainForm()
            Raise(form.tb_quellpfad, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {"/p/A.iam"}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None))
            Raise(form.tb_quellpfad, "OnDragLeave")
            Assert.True(form.rb_onlyivfile.Checked)
            Dim text As New DragEventArgs(New DataObject("Text"), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
            Raise(form.tb_quellpfad, "OnDragDrop", text)
            Raise(form.tb_neuerpfad, "OnDragOver", text)
            Raise(form.tb_neuerpfad, "OnDragDrop", text)
            Assert.Equal({"/p/A.iam", ""}, {form.tb_quellpfad.Text, form.tb_neuerpfad.Text})
        End Using
    End Sub

    ''' <summary>
    ''' Keys are sent one at a time after "C:\a", and only . , ; " * ? are refused. The second part
    ''' shows context rules: a space right after a separator is refused, and so is a backslash or
    ''' slash right after a space.
    ''' </summary>
    <Fact>
    Public Sub TargetPathTakesOnlyPathCharacters()
        Using form As fo_haupt = MainForm()
            form.tb_neuerpfad.Text = "C:\a"
            Dim refused As String = ""
            For Each key As Char In "Cz:\/ -+_09" & ChrW(8) & ChrW(22) & ChrW(3) & ".,;""*?"
                If Typed(form, key) Then refused = refused & key
            Next
            Assert.Equal(".,;""*?", refused)
            form.tb_neuerpfad.Text = "C:\"
            Assert.True(Typed(form, " "c))
            form.tb_neuerpfad.Text = "C:\a "
            Assert.True(Typed(form, "\"c))
            Assert.True(Typed(form, "/"c))
        End Using
    End Sub

    ''' <summary>
    ''' This sends one key press to the target box. It returns True when the handler sets Handled,
    ''' which means the key was refused.
    ''' </summary>
    Private Function Typed(ByVal form As fo_haupt, ByVal key As Char) As Boolean
        Dim e As New KeyPressEventArgs(key)
        Raise(form.tb_neuerpfad, "OnKeyPress", e)
        Return e.Handled
    End Function
End Class
