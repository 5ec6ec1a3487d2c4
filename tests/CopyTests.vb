Imports WindowsApplication1

''' <summary>
''' Strukturkopie through the window, with the Inventor stand-in.
''' </summary>
Public Class CopyTests
    ''' <summary>
    ''' Copy sees that A.idw is a file and selects single-file mode. The drawing, its assembly and
    ''' that assembly's parts are copied. Welle is copied once although A holds it twice, and
    ''' Schraube from lib\norm lands in norm below the target.
    ''' </summary>
    <Fact>
    Public Sub OneFileCopiesReferencesProjectFileNumbersAndLog()
        Dim root As String = NewProject()
        Using form As fo_haupt = MainForm()
            ' MainForm has just made c:/temp, so this run is expected to succeed without it.
            IO.Directory.Delete("c:/temp", True)
            Assert.Equal({"Kopieren abgeschlossen."}, Copy(form, root, "/proj/A.idw"))
            Assert.Equal({"/out/P1/A.iam", "/out/P1/A.idw", "/out/P1/P1.ipj", "/out/P1/Welle.ipt", "/out/P1/norm/Schraube.ipt", "/out/P1/stcopy.log"}, Copies(root))
            ' The three properties come first, as StandInDocument.Read adds them to every
            ' document. Bauteilnummer and Bestandsnummer are expected to take the new name, A, and
            ' the reference points at the copy.
            Assert.Equal({"property Bezeichnung=", "property Bauteilnummer=A", "property Bestandsnummer=A", "occurrence A|/out/P1/A.iam"}, Entries(root, "/out/P1/A.idw"))
            ' Both Achse occurrences point at the one copy of Welle, and Schraube stays
            ' suppressed.
            Assert.Equal({"property Bezeichnung=Baugruppe", "property Bauteilnummer=A", "property Bestandsnummer=A", "occurrence Achse:1|/out/P1/Welle.ipt", "occurrence Achse:2|/out/P1/Welle.ipt", "suppressed Schraube:1|/out/P1/norm/Schraube.ipt"}, Entries(root, "/out/P1/A.iam"))
            Assert.Equal({"property Bezeichnung=Schraube", "property Bauteilnummer=Schraube", "property Bestandsnummer=Schraube"}, Entries(root, "/out/P1/norm/Schraube.ipt"))
            ' P1.ipj is named after the target folder and equals the template that MainForm puts
            ' beside the program.
            Assert.Equal(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Vorlage.ipj")), IO.File.ReadAllText(root & "/out/P1/P1.ipj"))
            ' The log in the target equals the form's protokoll text, and its button is enabled.
            Assert.Equal(form.protokoll, IO.File.ReadAllText(root & "/out/P1/stcopy.log"))
            Assert.True(form.bt_protokoll.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Each call names the expected copies of A, Welle and Schraube; replacing "e" by "E" turns
    ''' Welle into WEllE and leaves A unchanged.
    ''' </summary>
    <Fact>
    Public Sub RenamingRulesReplaceAddTextAndAppendDesignation()
        CopiesAs(Sub(form)
                     form.cb_namenersetzen.Checked = True
                     form.tb_vorhtext.Text = "e"
                     form.tb_ersetzendurch.Text = "E"
                 End Sub, "A", "WEllE", "SchraubE")
        ' cbvornachtext alone appends the text, and rb_vortext puts it in front instead.
        CopiesAs(Sub(form)
                     form.cbvornachtext.Checked = True
                     form.tb_anhang.Text = "_neu"
                 End Sub, "A_neu", "Welle_neu", "Schraube_neu")
        CopiesAs(Sub(form)
                     form.cbvornachtext.Checked = True
                     form.rb_vortext.Checked = True
                     form.tb_anhang.Text = "neu_"
                 End Sub, "neu_A", "neu_Welle", "neu_Schraube")
        ' cb_appendbez adds a space and the Bezeichnung: A with Baugruppe gives "A Baugruppe".
        CopiesAs(Sub(form) form.cb_appendbez.Checked = True, "A Baugruppe", "Welle Welle", "Schraube Schraube")
        ' Both rules combine: A becomes X_neu, while Welle and Schraube, holding no "A", only get
        ' the suffix.
        CopiesAs(Sub(form)
                     form.cb_namenersetzen.Checked = True
                     form.tb_vorhtext.Text = "A"
                     form.tb_ersetzendurch.Text = "X"
                     form.cbvornachtext.Checked = True
                     form.tb_anhang.Text = "_neu"
                 End Sub, "X_neu", "Welle_neu", "Schraube_neu")

        ' A.idw's own Bezeichnung is empty, yet its copy is named after its assembly's copy. Entry
        ' 3 is its reference.
        Dim root As String = NewProject()
        Using form As fo_haupt = MainForm()
            form.cb_appendbez.Checked = True
            Copy(form, root, "/proj/A.idw")
            Assert.Equal("occurrence A|/out/P1/A Baugruppe.iam", Entries(root, "/out/P1/A Baugruppe.idw")(3))
        End Using
    End Sub

    ''' <summary>
    ''' Copies proj\A.iam after setup and checks the names of the copies and that the copy of A
    ''' references the copies of Welle and Schraube.
    ''' </summary>
    Private Sub CopiesAs(ByVal setup As Action(Of fo_haupt), ByVal top As String, ByVal welle As String, ByVal schraube As String)
        Dim root As String = NewProject()
        Using form As fo_haupt = MainForm()
            setup(form)
            Copy(form, root, "/proj/A.iam")
            Assert.Equal({"occurrence Achse:1|/out/P1/" & welle & ".ipt", "occurrence Achse:2|/out/P1/" & welle & ".ipt", "suppressed Schraube:1|/out/P1/norm/" & schraube & ".ipt"}, Entries(root, "/out/P1/" & top & ".iam").Skip(3))
            Assert.True(IO.File.Exists(root & "/out/P1/" & welle & ".ipt"))
            Assert.True(IO.File.Exists(root & "/out/P1/norm/" & schraube & ".ipt"))
        End Using
    End Sub

    ''' <summary>
    ''' Counters are padded to cb_stellen digits. Assemblies start at 1, giving BG-001, and parts at
    ''' 7, giving T-007 for Welle and T-008 for Schraube. The drawing takes its assembly's number.
    ''' </summary>
    <Fact>
    Public Sub NumberGeneratorNumbersFilesAndWarnsOfOverlap()
        Dim root As String = NewProject()
        Using form As fo_haupt = MainForm()
            form.tc_umbenennen.SelectedTab = form.tp_nummerngenerator
            form.tb_iamnumber.Text = "BG-#iamnr"
            form.tb_iptnumber.Text = "T-#iptnr"
            form.tb_iptstartnumber.Text = "7"
            form.cb_stellen.Text = "3"
            Assert.Equal({"Kopieren abgeschlossen."}, Copy(form, root, "/proj/A.idw"))
            Assert.Equal({"/out/P1/BG-001.iam", "/out/P1/BG-001.idw", "/out/P1/P1.ipj", "/out/P1/T-007.ipt", "/out/P1/norm/T-008.ipt", "/out/P1/stcopy.log"}, Copies(root))
            Assert.Equal({"property Bezeichnung=", "property Bauteilnummer=BG-001", "property Bestandsnummer=BG-001", "occurrence A|/out/P1/BG-001.iam"}, Entries(root, "/out/P1/BG-001.idw"))
            Assert.Equal("occurrence Achse:1|/out/P1/T-007.ipt", Entries(root, "/out/P1/BG-001.iam")(3))
        End Using

        ' With the tab's default rules, assemblies and parts get the same two-digit numbers
        ' (01.iam beside 01.ipt). A warning is expected first, and the copies are still made.
        root = NewProject()
        Using form As fo_haupt = MainForm()
            form.tc_umbenennen.SelectedTab = form.tp_nummerngenerator
            Dim texts As List(Of String) = Copy(form, root, "/proj/A.iam")
            Assert.Equal("Die Umbenennregel im Nummerngenerator würde überschneidende Nummernkreise produzieren. Bitte die Regel korrigieren.", texts(0))
            Assert.Equal({"/out/P1/01.iam", "/out/P1/01.ipt", "/out/P1/P1.ipj", "/out/P1/norm/02.ipt", "/out/P1/stcopy.log"}, Copies(root))
        End Using
    End Sub

    ''' <summary>
    ''' With cb_nurdateienpfad only files below proj are copied. Schraube in lib stays behind, and
    ''' entry 5 of A's copy (after three properties and both Achse lines) still points at lib\norm.
    ''' Without rb_alliam, the drawings are copied too.
    ''' </summary>
    <Fact>
    Public Sub PathOptionsLeaveFilesOutsideSourceOrInExcludedFolderUncopied()
        Dim root As String
        For Each iams As Boolean In {False, True}
            root = NewProject()
            Using form As fo_haupt = MainForm()
                form.rb_alliam.Checked = iams
                form.cb_nurdateienpfad.Checked = True
                Copy(form, root, "/proj")
                Assert.Equal(If(iams, {"/out/P1/A.iam", "/out/P1/B.iam"}, {"/out/P1/A.iam", "/out/P1/A.idw", "/out/P1/B.iam", "/out/P1/B.idw"}).Concat({"/out/P1/P1.ipj", "/out/P1/Welle.ipt", "/out/P1/stcopy.log"}), Copies(root))
                Assert.Equal("suppressed Schraube:1|/lib/norm/Schraube.ipt", Entries(root, "/out/P1/A.iam")(5))
            End Using
        Next
        ' Excluding the folder lib leaves Schraube uncopied in the same way.
        root = NewProject()
        Using form As fo_haupt = MainForm()
            form.rb_ordnerauslassen.Checked = True
            form.tb_ordnernichtkopieren.Text = root & "/lib"
            Copy(form, root, "/proj/A.iam")
            Assert.Equal({"/out/P1/A.iam", "/out/P1/P1.ipj", "/out/P1/Welle.ipt", "/out/P1/stcopy.log"}, Copies(root))
            Assert.Equal("suppressed Schraube:1|/lib/norm/Schraube.ipt", Entries(root, "/out/P1/A.iam")(5))
        End Using
    End Sub

    ''' <summary>
    ''' cb_firstdraw B numbers B first, so B becomes BG-01 and A becomes BG-02. The added Welle.idw
    ''' is copied as T-01.idw after its part, and Welle is copied once. A folder run ends with a
    ''' different message.
    ''' </summary>
    <Fact>
    Public Sub FolderCopiesDrawingsMainFirstIamsOrAllFilesEachSourceOnce()
        Dim root As String = NewProject()
        Using form As fo_haupt = MainForm()
            form.tc_umbenennen.SelectedTab = form.tp_nummerngenerator
            form.tb_iamnumber.Text = "BG-#iamnr"
            form.tb_iptnumber.Text = "T-#iptnr"
            form.cb_firstdraw.Text = "B"
            WriteFile(root & "/proj/Welle.idw", "occurrence Welle|" & root & "/proj/Welle.ipt")
            Assert.Equal({"Kopieren beendet"}, Copy(form, root, "/proj"))
            Assert.Equal({"/out/P1/BG-01.iam", "/out/P1/BG-01.idw", "/out/P1/BG-02.iam", "/out/P1/BG-02.idw", "/out/P1/P1.ipj", "/out/P1/T-01.idw", "/out/P1/T-01.ipt", "/out/P1/norm/T-02.ipt", "/out/P1/stcopy.log"}, Copies(root))
            Assert.Equal("occurrence B|/out/P1/BG-01.iam", Entries(root, "/out/P1/BG-01.idw")(3))
            Assert.Equal({"property Bezeichnung=", "property Bauteilnummer=T-01", "property Bestandsnummer=T-01", "occurrence Welle|/out/P1/T-01.ipt"}, Entries(root, "/out/P1/T-01.idw"))
            Assert.Equal("occurrence Achse:2|/out/P1/T-01.ipt", Entries(root, "/out/P1/BG-02.iam")(4))
        End Using

        ' rb_alliam copies no drawings, while rb_allivdatpfad adds those in proj. Without a path
        ' limit, Schraube is copied.
        For Each allFiles As Boolean In {False, True}
            root = NewProject()
            Using form As fo_haupt = MainForm()
                form.rb_alliam.Checked = Not allFiles
                form.rb_allivdatpfad.Checked = allFiles
                Copy(form, root, "/proj")
                Assert.Equal(If(allFiles, {"/out/P1/A.iam", "/out/P1/A.idw", "/out/P1/B.iam", "/out/P1/B.idw"}, {"/out/P1/A.iam", "/out/P1/B.iam"}).Concat({"/out/P1/P1.ipj", "/out/P1/Welle.ipt", "/out/P1/norm/Schraube.ipt", "/out/P1/stcopy.log"}), Copies(root))
                Assert.Equal("occurrence Welle:1|/out/P1/Welle.ipt", Entries(root, "/out/P1/B.iam")(3))
            End Using
        Next
    End Sub
End Class
