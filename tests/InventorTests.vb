Imports WindowsApplication1

''' <summary>
''' The jobs that reach the running Inventor (here the stand-in), the dialogs, the command line and
''' the mistakes that the program reports.
''' </summary>
Public Class InventorTests
    ''' <summary>
    ''' The second form starts while the active-document variable set for the first is still set in
    ''' the process, so it sees both variables. The first form should switch to file mode and show
    ''' the file path with backslashes, and the status should stay "nicht verbunden". The second
    ''' form should show the workspace folder with its forward slashes kept, list the drawings found
    ''' there, and give the target box the same folder on double-click.
    ''' </summary>
    <Fact>
    Public Sub DoubleClickTakesActiveDocumentOrWorkspace()
        Dim root As String = NewProject()
        Using form As fo_haupt = MainForm()
            Environment.SetEnvironmentVariable("INVENTOR_ACTIVE_DOCUMENT", root & "/proj/A.iam")
            Raise(form.tb_quellpfad, "OnDoubleClick")
            Assert.Equal((root & "/proj/A.iam").Replace("/", "\"), form.tb_quellpfad.Text)
            Assert.True(form.rb_onlyivfile.Checked)
            Assert.Equal("nicht verbunden", form.tslbl_verbindung.Text)
        End Using
        Using form As fo_haupt = MainForm()
            Environment.SetEnvironmentVariable("INVENTOR_WORKSPACE", root & "/proj")
            Raise(form.tb_quellpfad, "OnDoubleClick")
            Assert.Equal(root & "/proj", form.tb_quellpfad.Text)
            ' The names are sorted first, so the order in which drawings are found does not
            ' matter. Only the set {A, B} is checked.
            Assert.Equal({"A", "B"}, form.cb_firstdraw.Items.Cast(Of String).OrderBy(Function(name) name))
            Raise(form.tb_neuerpfad, "OnDoubleClick")
            Assert.Equal(root & "/proj", form.tb_neuerpfad.Text)
        End Using
    End Sub

    ''' <summary>
    ''' What btnBrowse opens depends on the mode. In folder mode it takes a folder and fills the
    ''' drawing list. In file mode it takes a single file. bt_zielordner sets only the target box.
    ''' </summary>
    <Fact>
    Public Sub BrowseButtonsChooseFolderWithDrawingsFileOrTarget()
        Dim root As String = NewProject()
        Using form As fo_haupt = MainForm()
            Raise(form.btnBrowse, "OnClick", chosen:=root & "/proj")
            Assert.Equal(root & "/proj", form.tb_quellpfad.Text)
            Assert.Equal({"A", "B"}, form.cb_firstdraw.Items.Cast(Of String).OrderBy(Function(name) name))
            ' The check reads the second collected text, so choosing a folder without drawings
            ' must raise at least two texts. The last of these is the no-drawings message.
            Assert.Equal("In dem angegebenen Pfad sind keine Inventor Zeichnungen vorhanden.", Raise(form.btnBrowse, "OnClick", chosen:=root & "/lib")(1))
            ' This copy resets the source path. After it, cancelling the dialog leaves the
            ' backslashed path and the drawing list as they were.
            Copy(form, root, "/proj")
            Raise(form.btnBrowse, "OnClick", answer:=DialogResult.Cancel)
            Assert.Equal((root & "/proj").Replace("/", "\"), form.tb_quellpfad.Text)
            Assert.Equal({"A", "B"}, form.cb_firstdraw.Items.Cast(Of String).OrderBy(Function(name) name))

            form.rb_onlyivfile.Checked = True
            Raise(form.btnBrowse, "OnClick", chosen:=root & "/proj/A.iam")
            Assert.Equal((root & "/proj/A.iam").Replace("/", "\"), form.tb_quellpfad.Text)

            Raise(form.bt_zielordner, "OnClick", chosen:=root & "/out")
            Assert.Equal(root & "/out", form.tb_neuerpfad.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The first run has cleaning, drawing deletion and tree renaming switched on. Cleaning
    ''' rewrites the source assembly itself: the name property stays, the two number properties are
    ''' emptied, and the occurrences are renamed to Achse. It also deletes the library drawing and
    ''' records it in c:/temp/temp_idw_del.txt.
    ''' </summary>
    <Fact>
    Public Sub CleaningBeforeCopyAndTreeRenamingAfter()
        Dim root As String = NewProject()
        Using form As fo_haupt = MainForm()
            form.cb_modelclean.Checked = True
            form.cb_deleteidw.Checked = True
            form.cb_bgtreerename.Checked = True
            Copy(form, root, "/proj")
            Assert.Equal({"property Bezeichnung=Baugruppe", "property Bauteilnummer=", "property Bestandsnummer=", "occurrence Achse:1|/proj/Welle.ipt", "occurrence Achse:2|/proj/Welle.ipt"}, Entries(root, "/proj/A.iam"))
            Assert.False(IO.File.Exists(root & "/lib/norm/Schraube.idw"))
            Assert.Contains("Zeichnung: " & (root & "/lib/norm/Schraube.idw").Replace("/", "\"), IO.File.ReadAllText("c:/temp/temp_idw_del.txt"))
            ' Skip(3) drops the three property lines, so only the occurrences are compared. After
            ' renaming, each occurrence is named after its copied file and numbered from 1.
            Assert.Equal({"occurrence Welle:1|/out/P1/Welle.ipt", "occurrence Welle:2|/out/P1/Welle.ipt"}, Entries(root, "/out/P1/A.iam").Skip(3))
        End Using
        ' This run starts from a fresh project without cleaning. The suppressed screw occurrence
        ' survives and points at the part copied into the norm subfolder.
        root = NewProject()
        Using form As fo_haupt = MainForm()
            form.cb_bgtreerename.Checked = True
            Copy(form, root, "/proj")
            Assert.Equal({"occurrence Welle:1|/out/P1/Welle.ipt", "occurrence Welle:2|/out/P1/Welle.ipt", "suppressed Schraube:1|/out/P1/norm/Schraube.ipt"}, Entries(root, "/out/P1/A.iam").Skip(3))
        End Using
    End Sub

    ''' <summary>
    ''' This runs the built program under mono with the program path and fourteen positional
    ''' arguments. It must exit within 60 seconds and print 1.
    ''' </summary>
    <Fact>
    Public Sub CommandLineFillsFormCopiesAndCloses()
        Dim root As String = NewProject()
        Dim info As New ProcessStartInfo("mono", String.Join(" ", {"""" & ProgramFile & """", "2", root & "/proj", root & "/out/P1", "false", "true", "T-#iptnr", "BG-#iamnr", "1", "1", "B", "true", "false", "false", "false"})) With {.UseShellExecute = False, .WorkingDirectory = root, .RedirectStandardOutput = True}
        Using program As Process = Process.Start(info)
            Assert.True(program.WaitForExit(60000))
            Assert.Equal("1", program.StandardOutput.ReadToEnd().Trim())
        End Using
        ' The patterns "T-#iptnr" and "BG-#iamnr" number the copies with two digits. The parts
        ' become T-01 and T-02, with T-02 kept in norm. The assemblies become BG-01 and BG-02,
        ' each with its drawing.
        Assert.Equal({"/out/P1/BG-01.iam", "/out/P1/BG-01.idw", "/out/P1/BG-02.iam", "/out/P1/BG-02.idw", "/out/P1/P1.ipj", "/out/P1/T-01.ipt", "/out/P1/norm/T-02.ipt", "/out/P1/stcopy.log"}, Copies(root))
        ' Split(" ")(1) drops the leading keyword of each entry and keeps name|path.
        Assert.Equal({"T-01:1|/out/P1/T-01.ipt", "T-01:2|/out/P1/T-01.ipt", "T-02:1|/out/P1/norm/T-02.ipt"}, Entries(root, "/out/P1/BG-02.iam").Skip(3).Select(Function(line) line.Split(" "c)(1)))
    End Sub

    ''' <summary>
    ''' Each mistake must produce exactly the expected messages. The dot in the target folder is
    ''' refused before anything happens, and no /out folder exists after the first three failures.
    ''' </summary>
    <Fact>
    Public Sub MistakesAreReportedAndNothingIsCopied()
        Dim root As String = NewProject()
        Using form As fo_haupt = MainForm()
            form.tb_quellpfad.Text = root & "/proj"
            form.tb_neuerpfad.Text = root & "/out/P.1"
            Assert.Equal("Der Zielpfad enthält Punkte im Ordnerpfad." & vbNewLine & "Bitte entfernen sie die ungültigen Zeichen aus der Pfadangabe" & vbNewLine & "und wiederholen sie den Vorgang", Assert.Single(Raise(form.bt_kopiestart, "OnClick")))
            Assert.Equal({"In dem angegebenen Pfad sind keine Inventor Zeichnungen vorhanden."}, Copy(form, root, "/lib"))
            form.rb_onlyivfile.Checked = True
            Assert.Equal({"Auf Quelldatei kann nicht zugegriffen werden."}, Copy(form, root, "/proj/X.iam"))
            Assert.False(IO.Directory.Exists(root & "/out"))

            ' This deletes the project template next to the executable. The copy then stops with
            ' the template message, but stcopy.log has already been written.
            IO.File.Delete(IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "Vorlage.ipj"))
            Assert.Equal({"Auf die Projektvorlagendatei kann nicht zugegriffen werden." & vbNewLine & "Kopieren kann nicht durchgeführt werden."}, Copy(form, root, "/proj/A.iam"))
            Assert.Equal({"/out/P1/stcopy.log"}, Copies(root))
        End Using
    End Sub

    ''' <summary>
    ''' Folder mode is selected but the source is a file. Answering Yes switches to file mode and
    ''' copies only B.iam, the part it uses and the new project file, plus the log.
    ''' </summary>
    <Fact>
    Public Sub FolderModeWithFileAsksAndCopiesTheFileAlone()
        Dim root As String = NewProject()
        Using form As fo_haupt = MainForm()
            form.tb_quellpfad.Text = root & "/proj/B.iam"
            form.tb_neuerpfad.Text = root & "/out/P1"
            Dim texts As List(Of String) = Raise(form.bt_kopiestart, "OnClick", answer:=DialogResult.Yes)
            Assert.StartsWith("Sie haben 'Zeichnungen aus Ordner...' ausgewählt, aber eine einzelne Datei angegeben.", texts(0))
            Assert.True(form.rb_onlyivfile.Checked)
            Assert.Equal({"/out/P1/B.iam", "/out/P1/P1.ipj", "/out/P1/Welle.ipt", "/out/P1/stcopy.log"}, Copies(root))
        End Using
    End Sub
End Class
