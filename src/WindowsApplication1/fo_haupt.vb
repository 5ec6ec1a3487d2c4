' Copies Inventor files to a target folder together with every document they reference, and
' renames the copies on the way. Names are changed by search and replace, by a prefix or suffix,
' by the "Bezeichnung" property, or by a number generator that keeps separate counters for
' assemblies and parts. bt_kopiestart_Click collects the source files and calls strukturkopie once
' per file. strukturkopie saves through an Apprentice server and records each copy in zieldateien,
' so a later file that refers to an already copied source reuses that copy's target. bgTreeRename
' works through a live Inventor session opened with paired inventor_verbinden(True/False) calls,
' and all steps add their messages to protokoll, which ends up in stcopy.log.
Imports System.IO
Imports Inventor

Namespace WindowsApplication1
Public Class fo_haupt
    'Global Variables

    Dim oInventorApp As Inventor.Application                'Aktive Inventor Instanz oder starten
    ''' <summary>
    ''' Assembly opened in the live Inventor session by bgTreeRename. It is reset to Nothing for
    ''' each assembly file that is processed.
    ''' </summary>
    Dim oIVAssembly As Inventor.AssemblyDocument            'Is der Dokument Object für die .IAM Kopieraktion bgTreeRename
    ''' <summary>
    ''' Set by tb_quellpfad_DoubleClick to the document that is active in Inventor. strukturkopie
    ''' reads it when it picks a number kind for a referenced drawing.
    ''' </summary>
    Dim oIVDoc As Inventor.Document                         'Is der Dokument Object für die Ein Datei Kopieraktion
    ''' <summary>
    ''' Next assembly number. nummerngenerator uses it for both .iam and .idw names.
    ''' bt_kopiestart_Click resets it from tb_iamstartnumber, and strukturkopie takes numbers back
    ''' by decrementing it.
    ''' </summary>
    Dim iam_nummer As Integer                               'Variable des Nummerngenerators
    ''' <summary>
    ''' Next part number, used only for .ipt names. It is reset from tb_iptstartnumber at each
    ''' start.
    ''' </summary>
    Dim ipt_nummer As Integer                               'Variable des Nummerngenerators
    ''' <summary>
    ''' Log text that grows over a whole run. bt_kopiestart_Click clears it at the start and writes
    ''' it to stcopy.log in the target folder. bt_protokoll is enabled only when it is not empty.
    ''' </summary>
    Public protokoll As String = Nothing                    'Protokollvariable
    ''' <summary>
    ''' Lines describing each drawing that the bgclean mode looked at for deletion. It is written to
    ''' a fixed text file at the end of bt_kopiestart_Click when it is not empty.
    ''' </summary>
    Public temp_idw_del As String = Nothing                    'Protokollvariable
    ''' <summary>
    ''' Folder used by strukturkopie to filter references. It holds the source folder, the single
    ''' file's folder, or the folder to leave out when rb_ordnerauslassen is checked.
    ''' </summary>
    Public arbeitsbereich As String = Nothing
    ''' <summary>
    ''' Next free slot in zieldateien. Besides strukturkopie, dateien_aus_ordner and the folder loop
    ''' in bt_kopiestart_Click also raise it, so zieldateien can hold Nothing gaps, and every reader
    ''' skips those.
    ''' </summary>
    Public i_zieldateien As Integer
    ''' <summary>
    ''' One entry per copied file, in the form "target path#base name written as part number#source
    ''' path". Split("#") gives indexes 0, 1 and 2, so none of these parts may contain '#'.
    ''' </summary>
    Public zieldateien() As String                          'Quelldatei#Kopiezieldatei
    ''' <summary>
    ''' Written back into tb_quellpfad at the end of strukturkopie when the call was given a path.
    ''' </summary>
    Public temp_tb_quellpfad As String
    ''' <summary>
    ''' Source text as it was at the start of a run. Both copy paths restore tb_quellpfad from it
    ''' afterwards.
    ''' </summary>
    Public startquellpfad As String
    ''' <summary>
    ''' Shown as the window title and in the Help/About box.
    ''' </summary>
    Dim anwinfo As String = "STCOPY V1.1.0.24"



    ''' <summary>
    ''' Name of the named mutex that fo_haupt_Load uses to detect an instance that is already
    ''' running.
    ''' </summary>
    Const ID As String = "{71E34384-3A08-4489-B2B1-91D99S51274}"
    ''' <summary>
    ''' Kept for the life of the window, so that the mutex named by ID is not released earlier.
    ''' </summary>
    Dim globalmutex As System.Threading.Mutex

#Region "Ordner durchsuchen"
    ''' <summary>
    ''' Gib ein String-Array aller Dateien in dem Pfad zurück.
    ''' </summary>
    ''' <param name="pfad">Pfad der Eingelesen werden soll.</param>
    ''' <param name="dateiendung">Ist die endung vom Dateityp</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function dateien_aus_ordner(ByVal pfad As String, ByVal dateiendung As String) As String()
        ' Lists the .idw drawings of a folder into cb_firstdraw and returns their full paths. It
        ' returns Nothing when the folder has none. The dateiendung argument is not read; the
        ' pattern is fixed.
        Dim NeueDatei As IO.FileInfo
        ' bestimmen des verzeichnisses
        Dim v As DirectoryInfo = New DirectoryInfo(pfad)
        ' Filtern der Dateien

        Dim dateiliste As FileInfo() = v.GetFiles("*.idw")
        If dateiliste Is Nothing Then
            dateiliste = v.GetFiles("*.IDW")
        End If
        ' An empty folder shows a warning and clears the status. The function then leaves with its
        ' default result, Nothing.
        If dateiliste.Length = 0 Then
            MessageBox.Show("In dem angegebenen Pfad sind keine Inventor Zeichnungen vorhanden.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            tsslbl_status.Text = ""
            Exit Function
        End If


        'Datei in Liste schreiben
        Dim op_dateien_array As String() = Nothing

        Dim i As Integer = 0
        For Each NeueDatei In dateiliste
            ' Each drawing found also advances i_zieldateien. Later entries in zieldateien
            ' therefore start further up.
            i_zieldateien = i_zieldateien + 1
            ' Growing to i + 1 always keeps one spare slot at the end. For example, three drawings
            ' give a length of 4, with index 3 left as Nothing.
            ReDim Preserve op_dateien_array(i + 1)
            If NeueDatei.FullName <> Nothing Then
                op_dateien_array(i) = NeueDatei.FullName
            End If
            i = i + 1
        Next

        Dim drawname As String = Nothing
        If op_dateien_array IsNot Nothing Then
            cb_firstdraw.Items.Clear()
            Dim Index As Integer
            ' Stops one below UBound so that the spare empty slot is not added. With three
            ' drawings UBound is 3, so indexes 0 to 2 are listed.
            For Index = 0 To UBound(op_dateien_array) - 1
                drawname = IO.Path.GetFileNameWithoutExtension(op_dateien_array(Index))
                cb_firstdraw.Items.Add(drawname)
            Next
            ' Preselects the first drawing. bt_kopiestart_Click copies the drawing chosen here
            ' before all the others.
            cb_firstdraw.Text = cb_firstdraw.Items(0)
        End If

        ' After the loop NeueDatei still holds the last file. It is not Nothing exactly when at
        ' least one drawing was listed.
        If NeueDatei IsNot Nothing Then Return op_dateien_array
    End Function
#End Region

#Region "btnBrowse Click Event"
    ''' <summary>
    ''' Öffnet einen Dialog zur Auswahl des Quellordners oder der Quelldatei.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles btnBrowse.Click
        ' Two modes depend on the radio buttons: folder mode fills the drawing list, and
        ' single-file mode only sets the source path.
        Dim Ordnerauswahl As String
        Dim dateiauswahl As String
        Dim pfad As String

        'Ordnerdialog aufrufen
        If rb_kopieordneridw.Checked = True Then
            'Declare path for default search
            dlgFolderBrowser.Description = "Quellpfad auswählen"
            ' The dialog starts at the current source text. If that is empty, it starts at a fixed
            ' default folder, but only when that folder exists.
            If tb_quellpfad.Text <> Nothing Then
                dlgFolderBrowser.SelectedPath = tb_quellpfad.Text
            ElseIf Directory.Exists("h:\konstruktion\Auftraege\") = True Then
                dlgFolderBrowser.SelectedPath = "h:\konstruktion\auftraege\"
            End If

            'Show the dialog. If the user selects a path
            If tsslbl_modus.Text = "auto" Then
                ' In auto mode, which fo_haupt_Load sets for command-line runs, no dialog is
                ' shown. The path already in the textbox is used, so the run needs no user input.
                Ordnerauswahl = tb_quellpfad.Text
            Else
                dlgFolderBrowser.ShowDialog()
                Ordnerauswahl = dlgFolderBrowser.SelectedPath
            End If

            ' An empty selection leaves all fields unchanged. A drive that is not ready stops
            ' here, before the drawing list is touched.
            If Ordnerauswahl <> "" Then
                If IsDriveReady(Ordnerauswahl) = False Then
                    MessageBox.Show("Auf den gewählten Pfad kann nicht zugegriffen werden." & vbNewLine & _
                                    "Bitte kontrollieren sie die Zugriffsrechte." & vbNewLine & vbNewLine & _
                                    "Pfad:" & vbNewLine & _
                                    Ordnerauswahl, "Zugriff verweigert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If


                ' The combo box is cleared before it is refilled, so names from an earlier folder
                ' do not remain in it.
                tb_quellpfad.Text = Ordnerauswahl
                cb_firstdraw.Items.Clear()
                cb_firstdraw.Text = ""
                dateien_aus_ordner(Ordnerauswahl, ".idw")
            End If
        End If
        'Datei dialog aufrufen
        If rb_onlyivfile.Checked = True Then
            ofd_ivdatei.Title = "Inventordatei auswählen"
            ' The first filter entry covers all three Inventor file types. The others narrow the
            ' choice to one type.
            ofd_ivdatei.Filter = ("Inventor Dateien (*.ipt, *.iam, *.idw)|*ipt;*.iam;*.idw|" +
                            "Inventor Bauteile (*.ipt)|*.ipt|Inventor Baugruppen (*.iam)|*.iam|Inventor Zeichnungen (*.idw)|*.idw")

            ofd_ivdatei.FileName = ""

            If tb_quellpfad.Text <> Nothing Then
                ofd_ivdatei.InitialDirectory = tb_quellpfad.Text
            ElseIf Directory.Exists("h:\konstruktion\Auftraege\") = True Then
                ofd_ivdatei.InitialDirectory = "h:\konstruktion\auftraege\"
            End If

            ofd_ivdatei.ShowDialog()
            ' Backslashes are used throughout, because later steps cut paths at the last "\".
            dateiauswahl = ofd_ivdatei.FileName.Replace("/", "\")

            ' Cancelling leaves FileName empty, which keeps the previous source path.
            If dateiauswahl <> "" Then
                tb_quellpfad.Text = dateiauswahl
                pfad = tb_quellpfad.Text
                pfad = pfad.Substring(0, pfad.LastIndexOf("\") - 1)
            End If
        End If
    End Sub
#End Region

#Region "Beenden Button"
    ''' <summary>
    ''' Wenn der Abbruch button gedrückt wird, wird die Anwendung einfach beendet.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub bt_beenden_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles bt_beenden.Click

        Close()    'Programm definitiv beenden
    End Sub
#End Region

#Region "Auswahl Ordner Button"
    ''' <summary>
    ''' Öffnet eine Dialog zum auswählen eines Ordners.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub bt_zielordner_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles bt_zielordner.Click
        Dim Ordnerauswahl As String

        'Ordnerdialog aufrufen

        If tb_neuerpfad.Text <> Nothing Then
            dlgFolderBrowser.SelectedPath = tb_neuerpfad.Text
        End If
        'Declare path for default search
        dlgFolderBrowser.Description = "Zielpfad auswählen."

        'Show the dialog. If the user selects a path
        dlgFolderBrowser.ShowDialog()

        ' The dialog result is not checked, so cancelling keeps whatever SelectedPath held before:
        ' the preset target or the last choice.
        Ordnerauswahl = dlgFolderBrowser.SelectedPath

        ' Only a non-empty selection replaces the target path.
        If Ordnerauswahl <> "" Then
            tb_neuerpfad.Text = Ordnerauswahl
        End If
    End Sub
#End Region

#Region "Quellpfad Doppelclick Event"
    ''' <summary>
    ''' Beim Doppelklick auf den Quellpfadname wird der weg der aktiven Dokumente in Inventor ausgelesen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tb_quellpfad_DoubleClick(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) _
                                       Handles tb_quellpfad.DoubleClick

        ' Opens the Inventor connection for this one lookup. The call to inventor_verbinden(False)
        ' at the end releases it again.
        inventor_verbinden(True)

        ' A drawing, part or assembly that is open in Inventor becomes the single source file. Any
        ' other state leads to the active project's workspace being used as the source folder.
        If oInventorApp.ActiveDocumentType = DocumentTypeEnum.kDrawingDocumentObject Or oInventorApp.ActiveDocumentType = DocumentTypeEnum.kPartDocumentObject Or oInventorApp.ActiveDocumentType = DocumentTypeEnum.kAssemblyDocumentObject Then
            oIVDoc = oInventorApp.ActiveDocument
            tb_quellpfad.Text = oIVDoc.FullFileName
            rb_onlyivfile.Checked = True
        Else
            ' The workspace is only taken when single-file mode is not already selected. The
            ' drawing list is then refreshed by running the folder-mode handler.
            If rb_onlyivfile.Checked = False Then
                tb_quellpfad.Text = oInventorApp.DesignProjectManager.ActiveDesignProject.WorkspacePath
                rb_kopieordneridw_CheckedChanged(sender, e)
            End If
        End If
        inventor_verbinden(False)
    End Sub
#End Region

#Region "KeyPress Projektposition"
    ''' <summary>
    ''' Nur Zahlen, Back und Enter-Taste sind als Eingabe zulässig
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tb_projektpos_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Only the digits 0-9 (48-57) and Backspace (8) pass through. Setting Handled drops every
        ' other key before it reaches the textbox.
        Select Case Asc(e.KeyChar)
            Case 48 To 57, 8
            Case Else
                e.Handled = True
        End Select
    End Sub
#End Region

#Region "Nummerngenerator"
    ''' <summary>
    ''' Builds the next target base name, without extension, from the templates. .iam and .idw both
    ''' use iam_nummer and the "#iamnr" placeholder of tb_iamnumber; .ipt uses ipt_nummer and
    ''' "#iptnr". The counter used goes up by one on each call, and any other extension returns
    ''' Nothing after a message. Example: iam_nummer is 7, padding to 3 is on, and the template is
    ''' "BG-#iamnr"; the result is "BG-007" and iam_nummer becomes 8.
    ''' </summary>
    Private Function nummerngenerator(ByVal iptiamidw As String, ByVal oldfilename As String) As String
        iptiamidw = iptiamidw.ToLower
        ' An unexpected extension only triggers a message. The Select below then finds no case and
        ' the result stays Nothing.
        If iptiamidw.Length <> 4 Or iptiamidw.Contains(".") = False Then
            MsgBox("Fehler nummerngenerator: " & iptiamidw)
        End If

        Debug.WriteLine(oldfilename & " " & iam_nummer)
        ' strukturkopie takes numbers back by decrementing the counters. Clamping keeps the
        ' generator from ever producing negative numbers.
        If iam_nummer < 0 Then
            iam_nummer = 0
        End If
        If ipt_nummer < 0 Then
            ipt_nummer = 0
        End If

        Dim zieldateiname As String = Nothing
        Dim stellennummer As String = ""
        Select Case iptiamidw
            Case ".iam"
                stellennummer = iam_nummer.ToString
                If cb_nummern_x_stellig.Checked = True Then
                    ' Adds leading zeros until the length in cb_stellen is reached.
                    ' cb_stellen.Text is read with CInt on each pass, so text that is not a number
                    ' raises an error here.
                    Do While stellennummer.Length < CInt(cb_stellen.Text)
                        stellennummer = "0" & stellennummer
                    Loop
                End If
                zieldateiname = tb_iamnumber.Text.Replace("#iamnr", stellennummer)
                iam_nummer = iam_nummer + 1
            Case ".ipt"
                stellennummer = ipt_nummer.ToString
                If cb_nummern_x_stellig.Checked = True Then
                    Do While stellennummer.Length < CInt(cb_stellen.Text)
                        stellennummer = "0" & stellennummer
                    Loop
                End If
                zieldateiname = tb_iptnumber.Text.Replace("#iptnr", stellennummer)
                ipt_nummer = ipt_nummer + 1
            Case ".idw"
                ' A drawing draws from the assembly number range, so a drawing and its model can
                ' share one number.
                stellennummer = iam_nummer.ToString
                If cb_nummern_x_stellig.Checked = True Then

                    Do While stellennummer.Length < CInt(cb_stellen.Text)
                        stellennummer = "0" & stellennummer
                    Loop
                End If


                zieldateiname = tb_iamnumber.Text.Replace("#iamnr", stellennummer)
                iam_nummer = iam_nummer + 1

        End Select
        ' Only a template missing or an unknown extension leads here. The Nothing result is still
        ' returned to the caller.
        If zieldateiname = Nothing Then
            MsgBox("Nummerngenerator kein Ergebniss." & iptiamidw & " OldFilename: " & vbNewLine & _
                   oldfilename)
        End If
        Return zieldateiname
    End Function
#End Region

#Region "Inventor kopie Start"

    ''' <summary>
    ''' Copies one top-level file and all the documents it references through a single Apprentice
    ''' server. The top file is saved first with its own ExecuteSaveAs. Each reference is then
    ''' queued and saved by a second ExecuteSaveAs, and each one is recorded in zieldateien. A
    ''' docpfad of Nothing means the path in tb_quellpfad is used as it is (single-file mode).
    ''' Otherwise docpfad replaces that text for the duration of the call.
    ''' </summary>
    Private Sub strukturkopie(ByVal docpfad As String)

        If docpfad IsNot Nothing Then tb_quellpfad.Text = docpfad
        If System.IO.File.Exists(tb_quellpfad.Text) = False Then
            MsgBox("Auf Quelldatei kann nicht zugegriffen werden.")
            Exit Sub
        End If

        Dim projdateiVorlage As String
        ' The project template Vorlage.ipj is looked up in the folder of the running executable.
        projdateiVorlage = System.Windows.Forms.Application.ExecutablePath
        projdateiVorlage = IO.Path.GetDirectoryName(projdateiVorlage)
        projdateiVorlage = projdateiVorlage & "\Vorlage.ipj"

        If System.IO.File.Exists(tb_quellpfad.Text) = False Then
            MsgBox("Der angegebene Quellpfad existiert nicht.")
            Exit Sub
        End If
        ' CreateDirectory also creates any missing parent folders of the target path.
        If System.IO.Directory.Exists(tb_neuerpfad.Text) = False Then
            System.IO.Directory.CreateDirectory(tb_neuerpfad.Text)
        End If

        Dim apprentice As Inventor.ApprenticeServerComponent                    'Apprentice-Objekt

        'Progressbar und Kopierstatus aktualisieren

        tsslbl_status.Text = "Kopiere Projektdatei"

        '--------------------------------- Projektdatei richtig Kopieren Prüfung --------------------------------------------
        Dim projektname As String = Nothing
        ' The project file takes the name of the target's last folder and is placed inside that
        ' folder. For example, the target D:\neu\A100 gives D:\neu\A100\A100.ipj. An existing
        ' project file is left as it is, and a missing template stops the copy.
        If cb_projektdatei.Checked = True Then
            If System.IO.File.Exists(projdateiVorlage) = False Then
                System.Windows.Forms.MessageBox.Show("Auf die Projektvorlagendatei kann nicht zugegriffen werden." & vbNewLine &
                                                     "Kopieren kann nicht durchgeführt werden.", "Zugriffsfehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Exit Sub
            End If
            ' projektname stays Nothing when the project checkbox is off. It is passed on to
            ' FileLocationsFile below and to prop_schreiben.
            projektname = tb_neuerpfad.Text & "\" & tb_neuerpfad.Text.Substring(tb_neuerpfad.Text.LastIndexOf("\") + 1) & ".ipj"
            If System.IO.File.Exists(projektname) = False Then
                FileCopy(projdateiVorlage, projektname)
            End If
        End If

        '--------------------------------- Projektdatei richtig Kopieren Prüfung Ende --------------------------------------------

        'Inventor-Datei öffnen

        Dim TopQuellPfad As String = tb_quellpfad.Text
        Dim Quellpfad As String
        Dim Zielpfad As String
        Dim oldfilename As String
        Dim Suchtext As String = tb_vorhtext.Text
        Dim Ersetzen As String = Nothing
        If cb_namenersetzen.Checked = True Then
            ' Ersetzen is only set when replacing is enabled. Every Replace that uses it is
            ' guarded by the same checkbox.
            Ersetzen = tb_ersetzendurch.Text
        End If
        Dim oSaveAs As Inventor.FileSaveAs                                      'SaveAs-Objekt

        Quellpfad = TopQuellPfad.Substring(0, TopQuellPfad.LastIndexOf("\") + 1)

        ' Each call creates its own Apprentice server by its ProgID and closes it at the end of
        ' the method.
        apprentice = CreateObject("Inventor.ApprenticeServer")                 'Instanz erzeugen
        Dim oLoc As Inventor.FileLocations = apprentice.FileLocations
        ' Loads the project file, which controls how the Apprentice server resolves the references
        ' of the opened document.
        oLoc.FileLocationsFile = projektname

        protokoll = protokoll & "aktueller Workspace: " & oLoc.Workspace & vbNewLine & vbNewLine

        Dim oDoc As Inventor.ApprenticeServerDocument
        oDoc = apprentice.Open(tb_quellpfad.Text)                               'Datei öffnen
        protokoll = protokoll & "Verarbeite TopObject: " & oDoc.FullFileName & vbNewLine & vbNewLine
        tsslbl_status.Text = "Kopiere: " & oDoc.FullFileName.Substring(oDoc.FullFileName.LastIndexOf("\") + 1)

        ' A document that needs migrating stops the copy of this file before anything has been
        ' saved.
        If oDoc.NeedsMigrating = True Then
            MessageBox.Show("Datei muss migriert werden. Vorgang wird abgebrochen.", "Migration", MessageBoxButtons.OK, MessageBoxIcon.Question)
            Exit Sub
        End If

        Dim nuAusInhZielpfad As String
        Dim oldfilenameextension As String
        ' Adds the source file name, including its leading backslash, to the target folder.
        ' Example: source C:\q\1000.iam and target D:\neu give D:\neu\1000.iam.
        Zielpfad = tb_neuerpfad.Text & tb_quellpfad.Text.Substring(tb_quellpfad.Text.LastIndexOf("\"))
        ' Splitting at dots yields [0] = the path without its extension and [1] = the extension.
        ' This only holds while the target folder has no dots, and bt_kopiestart_Click rejects
        ' targets that contain one.
        Dim zielpfadteile As String() = Zielpfad.Split(".")
        oldfilename = zielpfadteile(0)

        ' Replacing touches only the file name, not the folder. The new name is split again so
        ' that the suffix steps below start from it.
        If cb_namenersetzen.Checked = True Then
            Dim dateiname As String
            dateiname = System.IO.Path.GetFileName(Zielpfad)
            dateiname = dateiname.Replace(Suchtext, Ersetzen)
            Zielpfad = System.IO.Path.GetDirectoryName(Zielpfad) & "\" & dateiname
            oldfilename = oldfilename.Replace(Suchtext, Ersetzen)
            zielpfadteile = Zielpfad.Split(".")
        End If

        ' Suffix mode puts tb_anhang before the extension: D:\neu\1000 + "_A" + ".iam" gives
        ' D:\neu\1000_A.iam. Prefix mode puts it in front of the file name: D:\neu\_A1000.iam.
        If cbvornachtext.Checked = True Or cb_appendbez.Checked = True Then
            If tb_anhang.Text <> Nothing Then
                If rb_nachtext.Checked = True Then
                    Zielpfad = zielpfadteile(0) & tb_anhang.Text & "." & zielpfadteile(1)
                    oldfilename = zielpfadteile(0) & tb_anhang.Text
                End If
                If rb_vortext.Checked = True Then
                    Zielpfad = zielpfadteile(0).Substring(0, zielpfadteile(0).LastIndexOf("\")) & "\" & tb_anhang.Text & zielpfadteile(0).Substring(zielpfadteile(0).LastIndexOf("\") + 1) & "." & zielpfadteile(1)
                    oldfilename = zielpfadteile(0).Substring(0, zielpfadteile(0).LastIndexOf("\")) & "\" & tb_anhang.Text & zielpfadteile(0).Substring(zielpfadteile(0).LastIndexOf("\") + 1)


                End If
            End If
            ' A non-empty designation is added after the path and tb_anhang and replaces the
            ' result built just above. For example, "Welle" gives D:\neu\1000_A Welle.iam.
            If cb_appendbez.Checked = True Then

                Dim bezeichnung As String
                bezeichnung = prop_lesen(oDoc.FullFileName, "Bezeichnung", oDoc)
                If bezeichnung <> "" Then
                    bezeichnung = " " & bezeichnung
                    Zielpfad = zielpfadteile(0) & tb_anhang.Text & bezeichnung & "." & zielpfadteile(1)
                    oldfilename = zielpfadteile(0) & tb_anhang.Text & bezeichnung
                End If
            End If
        End If
        ' From here on oldfilename holds only the base name. It is the name later written as the
        ' part number.
        oldfilename = oldfilename.Substring(oldfilename.LastIndexOf("\") + 1)

        ' In number mode a drawing takes its number kind from the extension of its first
        ' referenced document. A drawing of a part therefore takes the next part number, and a
        ' drawing of an assembly the next assembly number, while the target keeps the .idw
        ' extension.
        If tc_umbenennen.SelectedTab.Name = "tp_nummerngenerator" Then
            oldfilenameextension = System.IO.Path.GetExtension(Zielpfad)
            nuAusInhZielpfad = oldfilenameextension
            If oldfilenameextension.ToLower = ".idw" Then
                If oDoc.AllReferencedDocuments.Count <> 0 Then
                    nuAusInhZielpfad = System.IO.Path.GetExtension(oDoc.AllReferencedDocuments(1).FullFileName)
                End If
            End If
            Dim nummer As String = nummerngenerator(nuAusInhZielpfad, oDoc.FullFileName)
            If cb_appendbez.Checked = True Then

                Dim bezeichnung As String
                bezeichnung = prop_lesen(oDoc.FullFileName, "Bezeichnung", oDoc)
                If bezeichnung <> "" Then
                    bezeichnung = " " & bezeichnung
                End If
                ' The designation is appended after the number, for example D:\neu\BG-007
                ' Welle.iam. An empty designation gives only the number.
                Zielpfad = IO.Path.GetDirectoryName(Zielpfad) & "\" & nummer & bezeichnung & oldfilenameextension
                oldfilename = nummer & bezeichnung
            Else
                Zielpfad = System.IO.Path.GetDirectoryName(Zielpfad) & "\" & nummer & oldfilenameextension
                oldfilename = nummer
            End If
        End If
        protokoll = protokoll & "Displayname: " & oDoc.DisplayName & vbNewLine & vbNewLine
        ' The display name follows the planned target name. It is set again below once the name is
        ' final.
        oDoc.DisplayName = System.IO.Path.GetFileNameWithoutExtension(Zielpfad)

        Dim oRefDocs As Inventor.ApprenticeServerDocuments
        oRefDocs = oDoc.AllReferencedDocuments                                  'Referenzierte Dokumente holen

        Dim Found As Boolean = False
        Dim pruefe_anpassen As String = ""
        ' Only the first referenced document of the top file is compared with the source part of
        ' each earlier entry. Slots that are still Nothing are skipped.
        If zieldateien Is Nothing = False Then
            For A = LBound(zieldateien) To UBound(zieldateien)
                If zieldateien(A) Is Nothing = False And oRefDocs.Count > 0 Then
                    Dim teilungszieldateien As String() = zieldateien(A).Split("#")
                    If teilungszieldateien(2).ToLower = oRefDocs.Item(1).FullFileName.ToLower Then
                        Found = True
                        ' For a drawing whose first reference was already copied, the number just
                        ' taken for the drawing is handed back. The drawing then takes the copied
                        ' model's target name with .idw, and that name as its part number, unless
                        ' that file already exists. Example: the model was copied as D:\neu\005.iam,
                        ' so the drawing becomes D:\neu\005.idw and iam_nummer drops back by one.
                        If (System.IO.Path.GetExtension(oDoc.FullFileName).ToLower = ".idw") Then
                            Dim modellziel As String = Nothing
                            modellziel = teilungszieldateien(0)
                            Dim extensiontemp As String = System.IO.Path.GetExtension(modellziel).ToLower
                            Select Case extensiontemp
                                Case ".idw"
                                    iam_nummer = iam_nummer - 1
                                Case ".ipt"
                                    ipt_nummer = ipt_nummer - 1
                                Case ".iam"
                                    iam_nummer = iam_nummer - 1
                            End Select

                            modellziel = System.IO.Path.ChangeExtension(modellziel, ".idw")
                            If System.IO.File.Exists(modellziel) = False Then
                                Zielpfad = modellziel
                                oldfilename = System.IO.Path.GetFileNameWithoutExtension(modellziel)
                            End If
                        End If
                    End If
                End If
            Next
        End If

        ' The top file is queued and then saved on its own, before any reference is handled.
        oSaveAs = apprentice.FileSaveAs                                         'SaveAs-Objekt holen
        oDoc.DisplayName = System.IO.Path.GetFileNameWithoutExtension(Zielpfad)
        oSaveAs.AddFileToSave(oDoc, Zielpfad)                                       'Hauptdatei hinzufügen

        protokoll = protokoll & "ADDFILETOSAVE before RefDoc Quelldatei: " & oDoc.FullFileName & " Zieldatei: " & Zielpfad & vbNewLine & vbNewLine
        ' The array is grown to i_zieldateien + 1, which keeps one spare slot at the end that
        ' later loops skip or stop before.
        ReDim Preserve zieldateien(i_zieldateien + 1)
        zieldateien(i_zieldateien) = Zielpfad & "#" & oldfilename & "#" & oDoc.FullFileName
        i_zieldateien = i_zieldateien + 1


        protokoll = protokoll & "Apprentice Server: Execute Save As Top Object" & vbNewLine & vbNewLine
        ' Saving the top file this early places its copy on disk before the references are looked
        ' at.
        oSaveAs.ExecuteSaveAs()
        tsslbl_anzahl.Text = i_zieldateien.ToString
        Me.Update()

        ' Marks the first reference that is actually processed. The naming rule for drawings below
        ' depends on it.
        Dim firstLoopIteration As Boolean = True

        For Each RefDoc As Inventor.ApprenticeServerDocument In oRefDocs
            Dim in_ausschluesselungsliste As Boolean = False
            ' When rb_ordnerauslassen is checked, arbeitsbereich holds the folder to leave out.
            ' Any reference whose folder contains that text is not copied.
            If rb_ordnerauslassen.Checked = True Then
                If System.IO.Path.GetDirectoryName(RefDoc.FullFileName).Contains(arbeitsbereich) Then
                    in_ausschluesselungsliste = True
                End If
            End If
            ' VB evaluates And before Or. A reference is therefore skipped when it lies outside
            ' arbeitsbereich while "only this folder" is checked, or when it is excluded. Skipped
            ' references only produce debug output.
            If cb_nurdateienpfad.Checked = True And arbeitsbereich.Replace("/", "\") <> IO.Path.GetDirectoryName(RefDoc.FullFileName).Replace("/", "\") Or in_ausschluesselungsliste = True Then
                Debug.WriteLine(arbeitsbereich & " RefDoc:" & System.IO.Path.GetDirectoryName(RefDoc.FullFileName))
            Else

                protokoll = protokoll & "Verarbeite referenzierte Datei: " & RefDoc.FullFileName & vbNewLine & vbNewLine

                ' A reference that needs migrating stops the whole method. The top file has
                ' already been saved by then.
                If RefDoc.NeedsMigrating = True Then
                    MessageBox.Show("Datei muss migriert werden. Vorgang wird abgebrochen.", "Migration", MessageBoxButtons.OK, MessageBoxIcon.Question)
                    Exit Sub
                End If

                'Progressbar und Kopierstatus aktualisieren

                tsslbl_status.Text = "Kopiere: " & RefDoc.FullDocumentName.Substring(RefDoc.FullDocumentName.LastIndexOf("\") + 1)

                'Bearbeitung Pfade erstellen schleife Referenzierte Dokumente
                Dim refverzeichnis As String = RefDoc.FullFileName
                ' Compares the folder of the reference with the folder of the top file, to decide
                ' where the copy goes.
                Dim topverzeichnis As String = tb_quellpfad.Text
                refverzeichnis = refverzeichnis.Remove(refverzeichnis.LastIndexOf("\"))
                topverzeichnis = topverzeichnis.Remove(topverzeichnis.LastIndexOf("\"))

                ' The base name keeps its leading backslash, so it can be appended directly to a
                ' folder.
                Dim currentDocBasename As String = RefDoc.FullFileName.Substring(RefDoc.FullFileName.LastIndexOf("\"))
                If cb_namenersetzen.Checked = True Then
                    currentDocBasename = currentDocBasename.Replace(Suchtext, Ersetzen)
                End If
                Dim currentDocPathOriginal As String
                ' A reference from another folder goes into a subfolder of the target named after
                ' its own last folder. Example: C:\lib\norm\S1.ipt becomes D:\neu\norm\S1.ipt,
                ' while a file next to the top file becomes D:\neu\S1.ipt.
                If refverzeichnis <> topverzeichnis Then   ' ist die Datei in einem anderen Ordner?
                    currentDocPathOriginal = tb_neuerpfad.Text & refverzeichnis.Substring(refverzeichnis.LastIndexOf("\")) & currentDocBasename
                Else
                    currentDocPathOriginal = tb_neuerpfad.Text & currentDocBasename
                End If
                ' Index 0 holds the folder and the name without extension; index 1 holds the
                ' extension with its dot.
                Dim currentDocPathExtension(1) As String
                currentDocPathExtension(1) = System.IO.Path.GetExtension(currentDocPathOriginal)
                currentDocPathExtension(0) = System.IO.Path.GetDirectoryName(currentDocPathOriginal) & "\" & System.IO.Path.GetFileNameWithoutExtension(currentDocPathOriginal)
                Dim currentDocPath As String = currentDocPathExtension(0)

                '------------------------------ Prüfung Nummernkreis --------------------------------

                If cbvornachtext.Checked = True And tb_anhang.Text <> Nothing Then
                    If rb_nachtext.Checked = True Then
                        currentDocPathOriginal = currentDocPathExtension(0) & tb_anhang.Text & currentDocPathExtension(1)
                        currentDocPath = currentDocPathExtension(0) & tb_anhang.Text
                    End If
                    If rb_vortext.Checked = True Then
                        currentDocPathOriginal = currentDocPathExtension(0).Substring(0, currentDocPathExtension(0).LastIndexOf("\")) & "\" & tb_anhang.Text & currentDocPathExtension(0).Substring((currentDocPathExtension(0).LastIndexOf("\") + 1)) & currentDocPathExtension(1)
                        currentDocPath = currentDocPathExtension(0).Substring(0, currentDocPathExtension(0).LastIndexOf("\")) & "\" & tb_anhang.Text & currentDocPathExtension(0).Substring((currentDocPathExtension(0).LastIndexOf("\") + 1))

                    End If
                End If

                '------------------------------Ordner Prüfung und gegebenenfalls anlegen -------------------------------------
                currentDocPath = currentDocPath.Substring(currentDocPath.LastIndexOf("\") + 1)
                ' A missing target subfolder is created. If that fails, the copy of this file
                ' stops.
                If System.IO.Directory.Exists(currentDocPathOriginal.Substring(0, currentDocPathOriginal.LastIndexOf("\") + 1)) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(currentDocPathOriginal.Substring(0, currentDocPathOriginal.LastIndexOf("\") + 1))
                    Catch ex As Exception
                        MsgBox("Kann Pfad nicht erstellen: """ & currentDocPathOriginal & """")
                        Exit Sub
                    End Try
                End If

                '------------------------------ Displayname zuweisen Prüfung -------------------------------------
                RefDoc.DisplayName = System.IO.Path.GetFileNameWithoutExtension(currentDocPathOriginal)

                '------------------------------ Prüfung File To Save -------------------------------------

                Found = False
                pruefe_anpassen = ""
                For A = LBound(zieldateien) To UBound(zieldateien)
                    If zieldateien(A) Is Nothing = False Then
                        Dim teilungszieldateien As String() = zieldateien(A).Split("#")
                        If teilungszieldateien(2).ToLower = RefDoc.FullFileName.ToLower Then
                            Found = True
                        End If
                        If teilungszieldateien(0).ToLower = RefDoc.FullFileName.ToLower Then
                            Found = True
                        End If
                        If teilungszieldateien(2).ToLower = RefDoc.FullFileName.ToLower Then
                            Found = True
                            currentDocPathOriginal = RefDoc.FullFileName
                        End If
                    End If
                Next
                If Found = False Then
                    ' A new number is drawn for the reference. The kind follows its own extension,
                    ' or for a drawing the extension of its first reference.
                    If tc_umbenennen.SelectedTab.Name = "tp_nummerngenerator" Then
                        Dim extensiontemp As String = System.IO.Path.GetExtension(currentDocPathOriginal)
                        Dim nummernextension As String = extensiontemp

                        If extensiontemp.ToLower = ".idw" Then
                            If oIVDoc.AllReferencedDocuments.Count <> 0 Then
                                nummernextension = System.IO.Path.GetExtension(RefDoc.AllReferencedDocuments(1).FullFileName)
                            End If
                        End If

                        If Found = False Then
                            pruefe_anpassen = nummerngenerator(nummernextension, RefDoc.FullFileName)
                        Else



                            pruefe_anpassen = System.IO.Path.GetFileNameWithoutExtension(pruefe_anpassen)
                        End If
                        currentDocPath = pruefe_anpassen

                        ' The numbered target stays in the folder chosen above and keeps the
                        ' reference's own extension.
                        currentDocPathOriginal = System.IO.Path.GetDirectoryName(currentDocPathOriginal) & "\" & pruefe_anpassen & extensiontemp
                    End If

                    Dim documentextensiontemp As String = System.IO.Path.GetExtension(oDoc.FullFileName)
                    Dim name_der_zeichnung As Boolean = False

                    ' For a drawing, the first reference copied takes the folder and base name of
                    ' oDoc.FullFileName with its own extension, so model and drawing share a name.
                    ' The number just drawn for it is handed back. That name already holds the
                    ' designation, so it is not appended again below.
                    If firstLoopIteration = True And documentextensiontemp.ToLower = ".idw" Then
                        name_der_zeichnung = True
                        Dim referDocextensiontemp As String = System.IO.Path.GetExtension(currentDocPathOriginal)
                        currentDocPathOriginal = System.IO.Path.GetDirectoryName(oDoc.FullFileName)
                        currentDocPathOriginal = currentDocPathOriginal & "\" & System.IO.Path.GetFileNameWithoutExtension(oDoc.FullFileName) & referDocextensiontemp
                        currentDocPath = System.IO.Path.GetFileNameWithoutExtension(currentDocPathOriginal)
                        firstLoopIteration = False
                        If Found = False Then
                            iam_nummer = iam_nummer - 1
                        End If

                    End If
                    RefDoc.DisplayName = System.IO.Path.GetFileNameWithoutExtension(currentDocPathOriginal)
                    ' Every "." in the whole path is replaced by " designation.". For example,
                    ' D:\neu\S1.ipt with "Welle" becomes D:\neu\S1 Welle.ipt, which relies on the
                    ' target folder having no dots.
                    If cb_appendbez.Checked = True And name_der_zeichnung = False Then
                        Dim bezeichnung As String
                        bezeichnung = prop_lesen(RefDoc.FullFileName, "Bezeichnung", RefDoc)
                        If bezeichnung <> "" Then
                            bezeichnung = " " & bezeichnung & "."
                            currentDocPathOriginal = currentDocPathOriginal.Replace(".", bezeichnung)
                        End If
                    End If

                    protokoll = protokoll & "ADDFILETOSAVE Quelldatei: " & RefDoc.FullFileName & " Zieldatei: " & currentDocPathOriginal & vbNewLine & vbNewLine
                    oSaveAs.AddFileToSave(RefDoc, currentDocPathOriginal)                   'Referenzierte Dateien hinzufügen

                    ' The entry records the final target, the base name written as the part
                    ' number, and the source, so that later files can find this copy.
                    ReDim Preserve zieldateien(i_zieldateien + 1)
                    zieldateien(i_zieldateien) = currentDocPathOriginal & "#" & currentDocPath & "#" & RefDoc.FullFileName
                    i_zieldateien = i_zieldateien + 1
                    tsslbl_anzahl.Text = i_zieldateien.ToString
                Else
                    ' A reference that is already known is queued again under the target recorded
                    ' for its source. This keeps it at the same place instead of giving it a
                    ' second name. Errors are only logged.
                    For A = LBound(zieldateien) To UBound(zieldateien)
                        If zieldateien(A) Is Nothing = False Then
                            Dim teilungszieldateien As String() = zieldateien(A).Split("#")
                            If teilungszieldateien(2).ToLower = RefDoc.FullFileName.ToLower Then
                                Try
                                    oSaveAs.AddFileToSave(RefDoc, teilungszieldateien(0))
                                Catch ex As Exception
                                    protokoll = protokoll & "Fehler beim speichern 'AddFileToSave' Fehlermeldung: " & vbNewLine & ex.Message & vbNewLine


                                End Try
                            End If
                        End If
                    Next
                End If
                Me.Update()
                ' Cleared after the first reference that is not skipped, whether or not it was
                ' new.
                firstLoopIteration = False
            End If
        Next
        ' The second save writes every queued reference. A failure is logged and the method still
        ' goes on to close and to write properties.
        Try
            protokoll = protokoll & "Apprentice Server after RefDocs: Execute Save As" & vbNewLine & vbNewLine
            oSaveAs.ExecuteSaveAs()
        Catch ex As Exception
            protokoll = protokoll & "Fehler filesaveas " & vbNewLine & ex.Message & vbNewLine & vbNewLine

        End Try
        oDoc.Close()
        apprentice.Close()
        'Automatisches Schreiben der Bauteilnummer wenn Auswahl
        If cb_bauteilbestandsnummer.Checked = True Then
            Dim I As Integer
            For I = 0 To zieldateien.GetUpperBound(0) - 1
                If zieldateien(I) <> Nothing Then

                    Dim teilungszieldateien As String() = zieldateien(I).Split("#")
                    prop_schreiben(teilungszieldateien(0), teilungszieldateien(1), projektname)
                End If
            Next
        End If

        ' Only a single-file run shows its own completion message. The folder loop in
        ' bt_kopiestart_Click reports once at its end.
        If docpfad = Nothing Then
            Me.Focus()
            MessageBox.Show("Kopieren abgeschlossen.", "Fertig", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        'clear/reset variables / boxes
        bt_kopiestart.Enabled = True
        bt_beenden.Enabled = True

        ' The source textbox is restored to the value saved at the start, and in folder mode the
        ' line below overrides it again.
        tb_quellpfad.Text = startquellpfad

        tsslbl_status.Text = ""

        If protokoll <> Nothing Then bt_protokoll.Enabled = True
        If docpfad Is Nothing = False Then
            tb_quellpfad.Text = temp_tb_quellpfad
        End If
    End Sub

#Region "btn_Start kopieren"
    ''' <summary>
    ''' Da die Strukturliste des Inventor-Baums
    ''' dynamisch erweitert werden muss, lässt sie sich nicht direkt auflisten; der
    ''' OriginalEintrag wird ja „nach rechts“ geschoben. Deshalb wird hier vor der
    ''' Rekursion die Struktur eingelesen, nummeriert und als temporäre dynamisches Array
    ''' „gespeichert“.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub bt_kopiestart_Click(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles bt_kopiestart.Click

        ' Runs a full copy. It checks the paths, resets the counters, then copies either one file
        ' or every matching file of the source folder, with the chosen drawing first. Afterwards
        ' it can rename occurrences in the target assemblies, removes the OldVersions folder, and
        ' writes the log.
        temp_idw_del = ""
        Dim zielpfadpruefung As String = tb_neuerpfad.Text
        ' UBound of the split counts the dots in the target path. For example, "D:\neu.1" gives 1
        ' and is rejected, because name building later splits paths at dots.
        Dim punktanzahl As Integer = UBound(Split(zielpfadpruefung, "."))
        If punktanzahl > 0 Then
            MessageBox.Show("Der Zielpfad enthält Punkte im Ordnerpfad." & vbNewLine & _
                            "Bitte entfernen sie die ungültigen Zeichen aus der Pfadangabe" & vbNewLine & _
                            "und wiederholen sie den Vorgang", "Formatfehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim startTime As DateTime = DateTime.MinValue
        Dim EndTime As DateTime = DateTime.MinValue
        startTime = Now()

        If tb_quellpfad.Text = Nothing Or tb_neuerpfad.Text = Nothing Then Exit Sub

        tb_quellpfad.Text = tb_quellpfad.Text.Replace("/", "\")
        tb_neuerpfad.Text = tb_neuerpfad.Text.Replace("/", "\")

        ' When the two templates have the same fixed text apart from their placeholders, assembly
        ' and part numbers could collide. For example, "#iamnr" and "#iptnr" both leave "". This
        ' only warns; the copy goes on.
        If tc_umbenennen.SelectedTab.Name = "tp_nummerngenerator" Then
            Dim iamrest As String = tb_iamnumber.Text.Replace("#iamnr", "")
            Dim iptrest As String = tb_iptnumber.Text.Replace("#iptnr", "")
            If iptrest = iamrest Then
                MessageBox.Show("Die Umbenennregel im Nummerngenerator würde überschneidende Nummernkreise produzieren. Bitte die Regel korrigieren.", _
                                "Fehler Nummernkreis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        bt_kopiestart.Enabled = False
        bt_beenden.Enabled = False

        ' Cleaning runs on the source folder before copying. The assemblies there are changed and
        ' saved.
        If cb_modelclean.Checked = True Then
            bgTreeRename(tb_quellpfad.Text, "bgclean")
        End If
        ' The start numbers are read fresh on each run. Text that is not a number raises an error
        ' in CInt.
        iam_nummer = CInt(tb_iamstartnumber.Text)
        ipt_nummer = CInt(tb_iptstartnumber.Text)

        ' Number mode turns off search-and-replace and prefix/suffix, so only generated names and
        ' the optional designation apply.
        If tc_umbenennen.SelectedTab.Name = "tp_nummerngenerator" Then
            cb_namenersetzen.Checked = False 'MODUS (nicht) Nummerngen UMBENENNEN
            cbvornachtext.Checked = False
        End If

        Dim f_temp As String = Nothing

        If rb_kopieordneridw.Checked = True Then
            ' In folder mode a path that contains a dot is treated as a file. If the file exists,
            ' the user can switch to single-file mode; otherwise the run stops.
            If tb_quellpfad.Text.Contains(".") Then
                If System.IO.File.Exists(tb_quellpfad.Text) = True Then
                    If MessageBox.Show("Sie haben 'Zeichnungen aus Ordner...' ausgewählt, aber eine einzelne Datei angegeben." & vbNewLine & _
                                       "Soll die Kopie anhand der angegebenen Datei ausgeführt werden?", "Prüfungsfehler", _
                                       MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.Yes Then rb_onlyivfile.Checked = True Else Exit Sub
                Else
                    MessageBox.Show("Ungültiger Quellpfad. Kopieren kann nicht durchgeführt werden.", "Prüfungsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
            ' Folder named OldVersions inside the target. It is removed after the run in both
            ' modes.
            f_temp = tb_neuerpfad.Text & "\" & "OldVersions"
        Else
            f_temp = tb_neuerpfad.Text & "\" & "OldVersions"
        End If

        If rb_onlyivfile.Checked = True Then
            If tb_quellpfad.Text.Contains(".") = False Or tb_quellpfad.Text = Nothing Then Exit Sub
        End If
        protokoll = Nothing
        bt_protokoll.Enabled = False

        Dim quelldatei As String = Nothing
        ' zieldateien itself is not reset here. Its contents are cleared at the end of the
        ' previous run instead.
        i_zieldateien = 0

        tsslbl_anzahl.Text = ""

        tsslbl_status.Text = "initialisiere..."
        startquellpfad = tb_quellpfad.Text


        Dim testingfolder As String = tb_quellpfad.Text


        ' Removes one trailing slash. Because And binds before Or, the length check applies only
        ' to a trailing "/".
        If testingfolder.EndsWith("\") = True _
        Or testingfolder.EndsWith("/") = True _
        And testingfolder.Length > 3 Then
            testingfolder = testingfolder.Substring(0, testingfolder.Length - 1)
            tb_quellpfad.Text = testingfolder
        End If

        ' Sets the folder that strukturkopie uses to filter references. It is overridden by the
        ' folder to leave out when that option is chosen.
        If rb_onlyivfile.Checked = False Then
            arbeitsbereich = tb_quellpfad.Text
        Else
            arbeitsbereich = IO.Path.GetDirectoryName(tb_quellpfad.Text)
        End If

        If rb_ordnerauslassen.Checked = True Then
            arbeitsbereich = tb_ordnernichtkopieren.Text
        End If

        If rb_onlyivfile.Checked = True Then
            ' quelldatei is still Nothing here, so strukturkopie copies the path that is in
            ' tb_quellpfad.
            strukturkopie(quelldatei)
            EndTime = DateTime.Now
        Else
            Dim v As DirectoryInfo = New DirectoryInfo(testingfolder)
            ' Filtern der Dateien

            Dim dateiliste As FileInfo()
            ' Chooses all files, only assemblies, or only drawings of the folder, depending on the
            ' radio buttons.
            If rb_allivdatpfad.Checked = True Then
                dateiliste = v.GetFiles("*.*")
            Else
                If rb_alliam.Checked = True Then
                    dateiliste = v.GetFiles("*.iam")
                    If dateiliste Is Nothing Then
                        dateiliste = v.GetFiles("*.IAM")
                    End If
                Else
                    dateiliste = v.GetFiles("*.idw")
                    If dateiliste Is Nothing Then
                        dateiliste = v.GetFiles("*.IDW")
                    End If

                End If
            End If

            '################################################################################################################################
            If dateiliste.Length = 0 Then
                MessageBox.Show("In dem angegebenen Pfad sind keine Inventor Zeichnungen vorhanden.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                tsslbl_status.Text = ""
                Exit Sub
            End If

            'Datei in Liste schreiben
            Dim dateien_ermittelt_variable As String()
            ' Slot 0 is kept for the drawing chosen in cb_firstdraw, and all other files start at
            ' 1. For example, A.idw, B.idw and C.idw with B chosen give [B, A, C, Nothing]. In
            ' all-files mode slot 0 stays Nothing.
            ReDim dateien_ermittelt_variable(1)
            Dim i As Integer = 0
            Dim i_dateien_varia As Integer = 1
            For Each File As FileInfo In dateiliste
                If rb_allivdatpfad.Checked = True Then
                    ReDim Preserve dateien_ermittelt_variable(i_dateien_varia + 1)
                    dateien_ermittelt_variable(i_dateien_varia) = File.FullName
                    i_dateien_varia = i_dateien_varia + 1
                Else
                    ' Copying the chosen drawing first means its model is named after that
                    ' drawing. Later drawings of the same model then find it in zieldateien.
                    If System.IO.Path.GetFileNameWithoutExtension(File.FullName) = cb_firstdraw.Text Then  ' erste DRaw
                        dateien_ermittelt_variable(0) = File.FullName
                    Else
                        ReDim Preserve dateien_ermittelt_variable(i_dateien_varia + 1)
                        dateien_ermittelt_variable(i_dateien_varia) = File.FullName
                        i_dateien_varia = i_dateien_varia + 1
                    End If
                End If
                i = i + 1
            Next

            ' Strukturkopie für ALLE zeichnungen im Ordner

            For i = 0 To UBound(dateien_ermittelt_variable)
                ' Advances the entry index once per slot, which leaves gaps in zieldateien that
                ' every reader skips.
                i_zieldateien = i_zieldateien + 1
                If dateien_ermittelt_variable(i) <> Nothing Or dateien_ermittelt_variable(i) <> "" Then

                    ' Only paths that contain one of the three lowercase extensions are passed on.
                    ' The check is made on the full path.
                    If dateien_ermittelt_variable(i).Contains(".idw") _
                    Or dateien_ermittelt_variable(i).Contains(".ipt") _
                    Or dateien_ermittelt_variable(i).Contains(".iam") Then
                        strukturkopie(dateien_ermittelt_variable(i).Replace("/", "\"))
                    End If
                End If
            Next


            ' After copying, occurrences in the target assemblies are renamed after their files.
            If cb_bgtreerename.Checked = True Then
                bgTreeRename(tb_neuerpfad.Text, "rename")
            End If

            ' Removes the files in the target's OldVersions folder and then the folder itself. It
            ' is checked again after both modes below.
            If System.IO.Directory.Exists(f_temp) = True Then
                Dim dii As DirectoryInfo = New DirectoryInfo(f_temp)
                Dim fii As FileInfo() = dii.GetFiles("*.*")

                For Each Fin As FileInfo In fii
                    Fin.Delete()
                Next
                System.IO.Directory.Delete(f_temp)
            End If

            EndTime = Now()

            ' In auto mode the form closes right after this handler, so no message is shown and
            ' the label is set back to manual.
            If tsslbl_modus.Text <> "auto" Then
                MessageBox.Show("Kopieren beendet")
            Else
                tsslbl_modus.Text = "manuell"
            End If
            tsslbl_status.Text = ""

            tb_quellpfad.Text = startquellpfad
        End If

        If System.IO.Directory.Exists(f_temp) = True Then
            IO.Directory.Delete(f_temp, True)
        End If

        ' Array.Clear keeps the length but empties every entry, so the next run does not match
        ' copies from this one.
        If zieldateien Is Nothing = False Then
            Array.Clear(zieldateien, 0, zieldateien.Length)
        End If

        bt_kopiestart.Enabled = True
        bt_beenden.Enabled = True

        ' EndTime is set in both modes before this point. The log line uses the current time as
        ' the end instead.
        Dim dauer As TimeSpan = EndTime.Subtract(startTime)
        Dim dauerstring As String = dauer.ToString

        protokoll = protokoll & "Anfang: " & startTime.ToString & vbNewLine & "  Ende: " & DateTime.Now.ToString & vbNewLine & " Dauer: " & dauerstring


        Dim quellpfadordner As String = tb_neuerpfad.Text

        ' A target that contains a dot is treated as a file, and the log goes into its folder.
        If quellpfadordner.Contains(".") Then
            quellpfadordner = System.IO.Path.GetDirectoryName(quellpfadordner)
        End If

        If System.IO.Directory.Exists(quellpfadordner) Then
            If protokoll = "" = False Then
                System.IO.File.WriteAllText(quellpfadordner & "\stcopy.log", protokoll)
            End If
        End If
        ' Written only when the bgclean mode with drawing deletion has listed something during
        ' this run.
        If temp_idw_del <> Nothing Then
            System.IO.File.WriteAllText("c:\temp\temp_idw_del.txt", temp_idw_del)
        End If

    End Sub
#End Region

#End Region

#Region "Programm beenden Klick Event"
    ''' <summary>
    ''' Wenn Anwendungsmenue Beenden angeclickt wird soll das Programm beendet werden
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Close()
    End Sub
#End Region

#Region "Hilfe / Über Klick Event"
    Private Sub HilfeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HilfeToolStripMenuItem.Click
        ' Shows the program text from anwinfo and the path of the running executable.
        MessageBox.Show(anwinfo & vbNewLine & _
                        " © Beispielsoft - Erika Muster 2010-2013" & vbNewLine & _
                        "Es wird keine Haftung, jeglicher Art übernommen!!" & vbNewLine & _
                        "Anwendungspfad: " & System.Windows.Forms.Application.ExecutablePath, "Info", MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)

    End Sub
#End Region

#Region "Statusbar activity refresh bei TextChange"
    Private Sub tsslbl_status_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsslbl_status.TextChanged
        ' Repaints at once on each status change. The copy runs on the UI thread, so otherwise the
        ' label would not update until the work is finished.
        Me.Update()
    End Sub
#End Region

#Region "Property lesen"
    ''' <summary>
    ''' Lesen einer Eigenschaft
    ''' </summary>
    ''' <param name="pfad">Quelldatei Inventor</param>
    ''' <param name="varname">Variablenname der Eigenschaft Derklärarationvariable</param>
    ''' <param name="inv_document">Dokument des ApprenticeServer</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function prop_lesen(ByVal pfad As String, ByVal varname As String, ByVal inv_document As Inventor.ApprenticeServerDocument) As String
        Dim oProp As Inventor.Property                         'Property-Objekt
        Dim oPropSet As Inventor.PropertySet                   'PropertySet-Objekt
        Dim wert As String = Nothing

        ' Reads a property by display name from the "Design Tracking Properties" set. For a .idw
        ' file it reads from the first referenced document, so a drawing takes its model's
        ' designation. A missing file logs and returns Nothing; an error, such as a drawing
        ' without references, returns "". Both count as an empty designation, because callers
        ' compare with "".
        Try
            If System.IO.File.Exists(pfad) Then
                Dim oPropSets As Inventor.PropertySets
                If System.IO.Path.GetExtension(pfad).ToLower = ".idw" Then
                    oPropSets = inv_document.AllReferencedDocuments.Item(1).PropertySets
                Else
                    oPropSets = inv_document.PropertySets
                End If

                For Each oPropSet In oPropSets
                    If oPropSet.Name = "Design Tracking Properties" Then
                        For Each oProp In oPropSet
                            ' The first property with a matching display name wins, and the search
                            ' stops there.
                            If oProp.DisplayName = varname Then
                                wert = oProp.Value
                                Exit For
                            End If
                        Next
                    End If
                Next
            Else
                protokoll = protokoll & "Function prop_schreiben: " & pfad & " Datei ist nicht vorhanden." & vbNewLine & vbNewLine
            End If
            prop_lesen = wert
        Catch ex As Exception
            protokoll = protokoll & "Function prop_schreiben: " & pfad & " Fehler:" & ex.Message & vbNewLine & vbNewLine
            prop_lesen = ""
        End Try
    End Function
#End Region

#Region "Property Eigenschaft schreiben"
    ''' <summary>
    ''' Schreibt einen Wert in die Eigenschaft eines Objekts.
    ''' </summary>
    ''' <param name="pfad">Inventor Datei im Apprentice-Modus</param>
    ''' <param name="wert">Wert der in die Property geschrieben werden soll.</param>
    ''' <remarks></remarks>
    Private Sub prop_schreiben(ByVal pfad As String, ByVal wert As String, ByVal projektdatei As String)
        Dim oProp As Inventor.Property                         'Property-Objekt
        Dim oPropSet As Inventor.PropertySet                   'PropertySet-Objekt
        Dim somethingWrittenToFile As Boolean = False

        ' Opens its own Apprentice server for each call. The target file is opened again after
        ' strukturkopie has already closed its server.
        Dim apprentice As Inventor.ApprenticeServerComponent                    'Apprentice-Objekt
        Dim oDoc As Inventor.ApprenticeServerDocument

        'Apprentice-Objekt
        apprentice = CreateObject("Inventor.ApprenticeServer")


        Try
            If System.IO.File.Exists(pfad) Then
                oDoc = apprentice.Open(pfad) 'Datei öffnen
                For Each oPropSet In oDoc.PropertySets
                    If oPropSet.Name = "Design Tracking Properties" Then
                        For Each oProp In oPropSet
                            ' Both properties with display names "Bauteilnummer" and
                            ' "Bestandsnummer" receive the same value. Values that already match
                            ' are left unchanged.
                            If oProp.DisplayName = "Bauteilnummer" Then
                                If Not oProp.Value = wert Then
                                    oProp.Value = wert
                                    somethingWrittenToFile = True
                                End If
                            End If
                            If oProp.DisplayName = "Bestandsnummer" Then
                                If Not oProp.Value = wert Then
                                    oProp.Value = wert
                                    somethingWrittenToFile = True
                                End If
                            End If
                        Next

                    End If
                Next

            Else
                protokoll = protokoll & "Fehler Function prop_schreiben: " & pfad & " Datei ist nicht vorhanden." & vbNewLine & vbNewLine
            End If
            ' FlushToFile runs only when a value actually changed, so unchanged files are not
            ' rewritten.
            If somethingWrittenToFile = True Then oDoc.PropertySets.FlushToFile()
        Catch ex As Exception

            protokoll = protokoll & "Function prop_schreiben: " & pfad & " Fehler:" & ex.Message & vbNewLine & vbNewLine
        End Try
    End Sub
#End Region

#Region "Protokoll anzeigen"
    ''' <summary>
    ''' Öffnet das Protokollfenster
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub bt_protokoll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_protokoll.Click
        fo_protokoll.ShowDialog()
    End Sub
#End Region

#Region "Eingabefilter Zielpfad"
    ''' <summary>
    ''' Dieses Code legt fest das nur Pfad-Eingaben gemacht werden dürfen ohne Anführungszeichen und Backslash am Ende
    ''' also nur zum Beispiel  c:\laufwerk ; c:\laufwerk\pfad etc.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tb_neuerpfad_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tb_neuerpfad.KeyPress
        ' Ctrl+V (22) and Ctrl+C (3) pass unfiltered. Pasted text therefore bypasses every rule
        ' below.
        If Asc(e.KeyChar) = 22 Or Asc(e.KeyChar) = 3 Then
            '22 für Strg+V und 3 für Strg+C
        Else
            ' Refuses a space straight after a slash. Only the end of the text is checked, not the
            ' caret position.
            If tb_neuerpfad.Text.EndsWith("\") = True Or tb_neuerpfad.Text.EndsWith("/") = True Then
                If Asc(e.KeyChar) = 32 Then
                    e.Handled = True
                End If
            End If


            '' Zahlen, Buchstaben, Backslash oder Slash, Bindestrich, Pluszeichen und Back Taste sind als Eingabe zulässig
            ''Der \ soll nicht am Anfang oder Ende stehen können
            If tb_neuerpfad.Text.EndsWith(" ") = True Then
                ' Refuses a slash straight after a space.
                If Asc(e.KeyChar) = 92 Or Asc(e.KeyChar) = 47 Then
                    e.Handled = True
                End If
            End If


            ' 47 to 58 covers "/", the digits and ":", and 92 is "\". The dot (46) is not allowed,
            ' which matches the check for dots in the target path when the copy starts.
            Select Case Asc(e.KeyChar)
                ''Zahlen 0 bis 9
                ''Backslash und Slash /\
                '' underline (_)
                ''Kleinbuchstaben a-z
                ''Großbuchstaben A-Z
                ''Ascii 8 entspricht der Löschtaste (Back)
                ''Ascii 32 entspricht Leerzeichen
                ''Ascii 43 Pluszeichen
                ''Ascii 45 entspricht Bindestrich
                Case 47 To 58, 65 To 90, 92, 95, 97 To 122, 8, 32, 43, 45, 95

                Case Else
                    e.Handled = True
            End Select
        End If
    End Sub
#End Region

#Region "Zielpfad doppelklick Event"
    Private Sub tb_neuerpfad_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_neuerpfad.DoubleClick
        inventor_verbinden(True)

        ' Takes the workspace that the running Inventor instance resolves from its current
        ' project.
        tb_neuerpfad.Text = oInventorApp.FileLocations.Workspace
        inventor_verbinden(False)
    End Sub
#End Region

#Region "Programm Start Parameter"
    ''' <summary>
    ''' Mehrfachstart der Anwendung verhindern
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fo_haupt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Element 0 of the command-line arguments is the program path, so a length of 1 means no
        ' parameters were given.
        Me.Text = anwinfo
        Dim argumente As String() = System.Environment.GetCommandLineArgs() 'declare command line arguments

        Dim argumentenzahl As Integer
        argumentenzahl = argumente.Length

        tb_quellpfad.AllowDrop = True
        ' DragEnter is wired to the drop handler. The text therefore already changes when files
        ' are dragged in, not only when they are dropped.
        AddHandler tb_quellpfad.DragEnter, AddressOf tb_quellpfad_DragDrop
        Dim instanceCountOne As Boolean
        ' instanceCountOne is True only when this call created the named mutex. A second manual
        ' start exits, while starts with parameters may run alongside.
        globalmutex = New System.Threading.Mutex(False, ID, instanceCountOne)

        'Prüfung ob nicht bereits eine Programm-Instanz oder Startparameter betreffend aktiv ist.
        If instanceCountOne = False And argumentenzahl = 1 Then
            MessageBox.Show("Programm ist bereits gestartet." & vbNewLine & "Doppelte Programmstarts sind nicht zulässig.", "Hinweis", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            System.Windows.Forms.Application.Exit()
        End If
        
        Dim returnvalue As String = "1"

        ' Parameters by index: 1 mode ("1" single file, "2" folder), 2 source, 3 target, 4
        ' replace, 5 number mode, 6 and 7 templates, 8 and 9 start numbers, 10 first drawing, 11
        ' tree rename, 12 clean, 13 designation, 14 delete drawings. Index 14 is read, so at least
        ' 15 elements are needed.
        If argumente.Length <> 1 Then
            tsslbl_modus.Text = "auto"
            If argumente(1) = "1" Then
                rb_onlyivfile.Checked = True
            Else
                rb_kopieordneridw.Checked = True
            End If
            tb_quellpfad.Text = argumente(2)
            tb_neuerpfad.Text = argumente(3)
            If argumente(4) = "true" Then
                cb_namenersetzen.Checked = True
            Else
                cb_namenersetzen.Checked = False
            End If
            If argumente(5) = "true" Then
                tc_umbenennen.SelectedTab = tp_nummerngenerator
            Else
                tc_umbenennen.SelectedTab = tp_suchenersetzen
            End If

            tb_iptnumber.Text = argumente(6)
            tb_iamnumber.Text = argumente(7)

            tb_iptstartnumber.Text = argumente(8)
            tb_iamstartnumber.Text = argumente(9)

            ' In folder mode btnBrowse_Click runs without a dialog because auto mode is already
            ' set. It fills the drawing list before the first drawing is chosen.
            If argumente(1) = "2" Then 'Ordner
                btnBrowse_Click(sender, e)
                cb_firstdraw.Text = argumente(10)
            End If


            If argumente(11).ToLower = "true" Then
                cb_bgtreerename.Checked = True
            Else
                cb_bgtreerename.Checked = False
            End If

            If argumente(12).ToLower = "true" Then
                cb_modelclean.Checked = True
            Else
                cb_modelclean.Checked = False
            End If

            If argumente(13).ToLower = "true" Then
                cb_appendbez.Checked = True
            Else
                cb_appendbez.Checked = False
            End If

            ' Deleting drawings requires cleaning as well. Unlike the flags above, both values
            ' must be exactly lowercase "true".
            If argumente(12) = "true" And argumente(14) = "true" Then
                cb_deleteidw.Checked = True
            Else
                cb_deleteidw.Checked = False
            End If

            ' These fixed settings come last and override the replace flag from parameter 4.
            cb_namenersetzen.Checked = False
            cb_projektdatei.Checked = True
            cbvornachtext.Checked = False
            ' The format string "1" has no placeholder, so only "1" is written to the console.
            Console.WriteLine(returnvalue, System.Environment.ExitCode)
        End If

    End Sub
#End Region

#Region "Zeichnungen aus Ordner CheckedChanged Event"
    Private Sub rb_kopieordneridw_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_kopieordneridw.CheckedChanged
        ' Enabling folder mode reduces a file path to its folder and refreshes the drawing list.
        ' cb_firstdraw is enabled only while this mode is on.
        If rb_kopieordneridw.Checked = True Then
            cb_firstdraw.Enabled = True
            If tb_quellpfad.Text <> "" Then

                If tb_quellpfad.Text.Contains(".") = True Then
                    tb_quellpfad.Text = System.IO.Path.GetDirectoryName(tb_quellpfad.Text)
                End If


                dateien_aus_ordner(tb_quellpfad.Text, ".idw")
            End If
        Else
            cb_firstdraw.Enabled = False
        End If
    End Sub
#End Region

#Region "Drive existiert Prüfung"
    Public Function IsDriveReady(ByVal sDrive As String, _
                        Optional ByVal bCheckWriteAccess As Boolean = False) _
            As Boolean
        ' DriveInfo is built from the root of the full path. A relative path is resolved against
        ' the current directory.
        Dim driveIsReady As Boolean

        ' create a new DriveInfo object from the given path
        Dim di As New IO.DriveInfo(IO.Path.GetFullPath(sDrive))

        ' initialize the return value to the IsReady property
        driveIsReady = di.IsReady

        ' if drive should be Write Accessable
        If bCheckWriteAccess = True Then

            ' change the volume label of the drive    
            ' (same as current value, so it doesn't change the output)
            di.VolumeLabel = di.VolumeLabel

        End If

        ' return the IsReady value  
        Return driveIsReady
    End Function
#End Region

#Region "BG Tree Rename Button CLICK"
    Private Sub bt_bgname_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_bgname.Click
        bgTreeRename(tb_neuerpfad.Text, "rename")
    End Sub
#End Region

#Region "BG Tree Clean & Suppressed entfernen"
    ''' <summary>
    ''' Benennt im Baum alle untergeordneten Komponenten nach
    ''' Dateinamen um (setzen).
    ''' </summary>
    ''' <param name="pfad">Pfad zur .Iam wird extrahiert und *.iam</param>
    ''' <remarks></remarks>
    Public Function bgTreeRename(ByVal pfad As String, ByVal modus As String)

        ' Goes through every .iam file of a folder in the live Inventor session. "rename" names
        ' each occurrence after its file with a running count. "bgclean" deletes suppressed
        ' occurrences and can also delete their drawings. Each assembly is saved with Save2, and
        ' all documents are closed at the end. The return value is always Nothing.
        If pfad.Contains(".") = True Then
            pfad = System.IO.Path.GetDirectoryName(pfad)
        End If

        Dim v As DirectoryInfo = New DirectoryInfo(pfad)
        ' Filtern der Dateien

        Dim dateiliste As FileInfo() = v.GetFiles("*.iam")

        inventor_verbinden(True)
        ' All open documents are closed without saving first, which discards unsaved changes in
        ' the user's Inventor session.
        oInventorApp.Documents.CloseAll(False)

        For Each Datei As FileInfo In dateiliste
            If System.IO.File.Exists(Datei.FullName) Then
                oIVAssembly = Nothing
                Dim speicherarray As String() = Nothing
                Dim speichercounter As Integer = 0
                ReDim speicherarray(speichercounter)
                speicherarray(speichercounter) = Nothing
                Dim NewBaseFileName As String = Nothing
                Dim foundfile_in_invarray As Boolean = True

                Dim oAssemblyDef As Inventor.ComponentDefinition

                tsslbl_status.Text = modus & " " & Datei.Name

                Dim oOpenOptions As Inventor.NameValueMap
                oOpenOptions = oInventorApp.TransientObjects.CreateNameValueMap

                Try
                    ' The open options pick a level-of-detail and a design-view representation. A
                    ' failure here is logged and the open is still tried.
                    oOpenOptions.Add("LevelOfDetailRepresentation", "Configuration")
                    oOpenOptions.Add("DesignViewRepresentation", "Default")
                Catch ex As Exception
                    protokoll = protokoll & "Fehler Funktion bgtreerename - Lesen letzte aktive Ansicht/LOD Datei: " & Datei.FullName & vbNewLine & vbNewLine
                End Try

                Try
                    'Modell mit Referenzierten Lod öffnen wenn nicht, dann normal öffnen   ---------
                    oIVAssembly = oInventorApp.Documents.OpenWithOptions(Datei.FullName, oOpenOptions, True)

                    ' If opening with options fails or returns nothing, the assembly is opened
                    ' plainly. An exception from that second attempt is not caught.
                    If oIVAssembly Is Nothing Then
                        oIVAssembly = oInventorApp.Documents.Open(Datei.FullName, True)
                    End If
                    oIVAssembly.Update()
                Catch ex As Exception
                    protokoll = protokoll & "Fehler Funktion bgTreeRename " & modus & " Meldung: " & ex.Message & vbNewLine & vbNewLine
                    oIVAssembly = oInventorApp.Documents.Open(Datei.FullName, True)
                    oIVAssembly.Update()
                End Try
                oIVAssembly.DisplayName = System.IO.Path.GetFileNameWithoutExtension(oIVAssembly.FullFileName)
                'Namenszuweisung

                oAssemblyDef = oIVAssembly.ComponentDefinition

                ' Only the occurrences directly under this assembly are visited, not those inside
                ' subassemblies.
                For Each oCompOcc As Inventor.ComponentOccurrence In oAssemblyDef.Occurrences
                    If oCompOcc.ReferencedDocumentDescriptor Is Nothing = False Then
                        NewBaseFileName = System.IO.Path.GetFileNameWithoutExtension(oCompOcc.ReferencedDocumentDescriptor.ReferencedFileDescriptor.FullFileName)
                        If NewBaseFileName = Nothing Then
                            MsgBox(oCompOcc.ReferencedDocumentDescriptor.FullDocumentName)
                        End If

                        ' Occurrences whose file is missing are logged and left unchanged in both
                        ' modes.
                        If System.IO.File.Exists(oCompOcc.ReferencedDocumentDescriptor.ReferencedFileDescriptor.FullFileName) Then
                            Select Case modus
                                Case "rename"
                                    'Rename Modus  / nicht referenzierte nicht umbenennen
                                    Dim filecounter As Integer = 0
                                    ' Counts earlier occurrences of the same file within this
                                    ' assembly. Example: three occurrences of S1.ipt are named
                                    ' "S1:1", "S1:2" and "S1:3". The count starts again for each
                                    ' assembly file.
                                    If foundfile_in_invarray = False Then

                                        For K = 0 To speicherarray.Length - 1
                                            If speicherarray(K) <> Nothing Then
                                                Dim arraysplit As String() = speicherarray(K).Split("#")
                                                If arraysplit(0) = NewBaseFileName Then
                                                    filecounter = filecounter + 1
                                                End If
                                            End If
                                        Next
                                    End If
                                    filecounter = filecounter + 1
                                    ReDim Preserve speicherarray(speichercounter + 1)
                                    speicherarray(speichercounter) = NewBaseFileName & "#" & filecounter
                                    NewBaseFileName = NewBaseFileName & ":" & filecounter


                                    speichercounter = speichercounter + 1
                                    foundfile_in_invarray = False

                                    Dim warunterdrueckt As Boolean = False      'merkt, ob die Komponente unterdrückt war


                                    ' A suppressed occurrence is unsuppressed so it can be
                                    ' renamed, and is then suppressed again.
                                    If oCompOcc.Suppressed Then
                                        oCompOcc.Unsuppress()
                                        warunterdrueckt = True
                                    End If
                                    Try
                                        oCompOcc.Name = NewBaseFileName
                                        If warunterdrueckt = True Then oCompOcc.Suppress()
                                    Catch ex As Exception
                                        protokoll = protokoll & "Funktion bgtreerename oCompOcc.newname " & vbNewLine & ex.Message & oCompOcc.ReferencedDocumentDescriptor.ReferencedFileDescriptor.FullFileName & vbNewLine
                                    End Try

                                Case "bgclean"
                                    'Delete Modus  / Alle nicht referenzierten Löschen
                                    Try
                                        Debug.WriteLine("Supressed ?")
                                        ' Only suppressed occurrences are deleted. Without
                                        ' cb_modelclean they are first unsuppressed and the
                                        ' assembly is updated before the delete.
                                        If oCompOcc.Suppressed = True Then
                                            If cb_modelclean.Checked = False Then
                                                Debug.WriteLine("unsuppress")
                                                oCompOcc.Unsuppress()
                                            End If
                                            Debug.WriteLine("update")
                                            oIVAssembly.Update()

                                            If cb_deleteidw.Checked = True Then
                                                Debug.WriteLine("delete ?")
                                                Dim modelidwexists As Boolean

                                                Dim zeichnungspfad As String = oCompOcc.ReferencedDocumentDescriptor.ReferencedFileDescriptor.FullFileName
                                                ' The drawing is assumed to sit beside the model
                                                ' with the same base name. For example, C:\x\S1.ipt
                                                ' gives C:\x\S1.idw, and that file is deleted only
                                                ' if it exists.
                                                zeichnungspfad = zeichnungspfad.Replace(".iam", ".idw")
                                                zeichnungspfad = zeichnungspfad.Replace(".IAM", ".idw")
                                                zeichnungspfad = zeichnungspfad.Replace(".ipt", ".idw")
                                                zeichnungspfad = zeichnungspfad.Replace(".IPT", ".idw")
                                                modelidwexists = System.IO.File.Exists(zeichnungspfad)
                                                temp_idw_del = temp_idw_del & "Zeichnung: " & zeichnungspfad & vbNewLine & "Modell:    " & oCompOcc.ReferencedDocumentDescriptor.ReferencedFileDescriptor.FullFileName & vbNewLine & "vorhanden: " & modelidwexists & vbNewLine & vbNewLine
                                                Debug.WriteLine("Inhalt temp_idw_del: " & temp_idw_del)

                                                If modelidwexists Then
                                                    Debug.WriteLine("lösche zeichnung " & zeichnungspfad)
                                                    System.IO.File.Delete(zeichnungspfad)
                                                End If

                                            End If
                                            oCompOcc.Delete()
                                        End If
                                    Catch ex As Exception
                                        protokoll = protokoll & "Fehler in Funktion bgtreerename -> bgclean Fehlermeldung:" & vbNewLine & ex.Message
                                    End Try
                            End Select


                        Else
                            protokoll = protokoll & "Funktion " & modus & " Datei nicht vorhanden. " & oCompOcc.ReferencedDocumentDescriptor.ReferencedFileDescriptor.FullFileName & vbNewLine & vbNewLine
                        End If
                    End If

                Next
                Try
                    ' Save errors are only logged, and processing moves on to the next assembly
                    ' file.
                    oIVAssembly.Save2(True)
                Catch ex As Exception
                    protokoll = protokoll & "Fehler Funktion bgTreeRename " & modus & " Meldung: " & ex.Message & vbNewLine & vbNewLine
                End Try
            Else
                protokoll = protokoll & "Fehler bgTreeRename Datei nicht vorhanden: " & Datei.FullName & vbNewLine & vbNewLine
            End If
        Next
        tsslbl_status.Text = "alles schließen"
        oInventorApp.Documents.CloseAll(False)
        tsslbl_status.Text = ""
        Return Nothing
    End Function
#End Region

#Region "Inventoranbindung"
    ''' <summary>
    ''' Connects to Inventor through CreateObject("Inventor.Application"). The connection state is kept
    ''' only as the text of tslbl_verbindung, so each True call needs a matching False call.
    ''' SilentOperation suppresses Inventor dialogs while attached.
    ''' </summary>
    Public Sub inventor_verbinden(ByVal verbinden As Boolean)
        If verbinden = True And tslbl_verbindung.Text = "nicht verbunden" Then
            Try
                oInventorApp = CreateObject("Inventor.Application")
                oInventorApp.SilentOperation = True
                tslbl_verbindung.Text = "verbunden"
                ' A minimized Inventor window is maximized.
                If oInventorApp.WindowState = WindowsSizeEnum.kMinimize Then
                    oInventorApp.WindowState = WindowsSizeEnum.kMaximize
                End If
                Me.Update()
            Catch ex As Exception
                Me.Focus()
                tslbl_verbindung.Text = "nicht verbunden"
                MessageBox.Show("Fehler beim Initialisieren." & vbNewLine & "Bitte stellen sie sicher, das Inventor gestartet ist." & vbNewLine & "Fehlermeldung: " & vbNewLine & vbNewLine & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' A failed connection closes the whole form after the message. oInventorApp then
                ' stays as it was before the call.
                Me.Close()
            End Try
        End If
        If verbinden = False And tslbl_verbindung.Text = "verbunden" Then
            oInventorApp.SilentOperation = False
            ' Releases the COM reference so the form no longer holds on to Inventor.
            ' SilentOperation is reset first so that Inventor shows its dialogs again.
            If System.Runtime.InteropServices.Marshal.IsComObject(oInventorApp) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oInventorApp)
            oInventorApp = Nothing
            tslbl_verbindung.Text = "nicht verbunden"
            Me.Update()
        End If
    End Sub
#End Region

#Region "automatischer Kopiermodus FensterStart"
    Private Sub fo_haupt_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' In auto mode the copy starts as soon as the window is shown, after fo_haupt_Load has
        ' filled the controls, and the form closes afterwards.
        If tsslbl_modus.Text = "auto" Then
            bt_kopiestart_Click(sender, e)
            Me.Close()
        End If
    End Sub
#End Region

#Region "Modell/BG Clean Button"
    ''' <summary>
    ''' Clean Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub bt_bgclean_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_bgclean.Click
        bgTreeRename(tb_neuerpfad.Text, "bgclean")
    End Sub
#End Region

#Region "Change Event Mode Clean"
    Private Sub cb_modelclean_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_modelclean.CheckedChanged

    End Sub
#End Region

#Region "veraltete Nummern: Selectionchanged Event"
    Private Sub tc_umbenennen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tc_umbenennen.SelectedIndexChanged
        ' Enables the first-drawing choice only on the number generator tab.
        ' rb_kopieordneridw_CheckedChanged also sets it, and whichever event runs last decides.
        If tc_umbenennen.SelectedTab.Name = "tp_nummerngenerator" Then
            cb_firstdraw.Enabled = True
        Else
            cb_firstdraw.Enabled = False
        End If
    End Sub
#End Region

#Region "Funktion Drag and Drop"
    'Drop aus Windows Explorer 
    Private Sub tb_quellpfad_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tb_quellpfad.DragDrop
        ' Only the first dropped item is used. Other data than files leaves the text as it is.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then DirectCast(sender, System.Windows.Forms.TextBox).Text =
         CType(e.Data.GetData(DataFormats.FileDrop), Array).GetValue(0).ToString()

    End Sub
    Private Sub tb_quellpfad_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_quellpfad.DragLeave

        ' When a drag leaves the field, a path with a dot switches to single-file mode. Any other
        ' path switches to folder mode and refreshes the drawing list.
        Dim quellpfad As String = tb_quellpfad.Text
        If quellpfad.Contains(".") = True Then
            rb_onlyivfile.Checked = True
        Else
            rb_kopieordneridw.Checked = True
            rb_kopieordneridw_CheckedChanged(sender, e)
        End If
    End Sub
    Private Sub tb_neuerpfad_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tb_neuerpfad.DragDrop
        ' Only the first dropped item is used, and a drop that holds no files leaves the text
        ' unchanged.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then DirectCast(sender, System.Windows.Forms.TextBox).Text =
         CType(e.Data.GetData(DataFormats.FileDrop), Array).GetValue(0).ToString()
    End Sub
    Private Sub tb_neuerpfad_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tb_neuerpfad.DragOver
        ' The text is updated on every DragOver event, so it already shows the dragged path while
        ' the mouse hovers over the field.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then DirectCast(sender, System.Windows.Forms.TextBox).Text =
       CType(e.Data.GetData(DataFormats.FileDrop), Array).GetValue(0).ToString()

    End Sub
#End Region


End Class
End Namespace
