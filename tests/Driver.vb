Imports System.Reflection
Imports WindowsApplication1

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs fo_haupt as the program does: its default instance, its handlers reached through the
''' events of its controls, its dialogs answered by a timer on the same thread. A copy of a small
''' project of stand-in files (see stubs/Inventor) is made for each test.
''' </summary>
Friend Module Driver
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' The built program, beside the tests (Assembly.Location is a shadow copy).
    ''' </summary>
    Friend ReadOnly ProgramFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "STCOPY.exe")

    ''' <summary>
    ''' A fresh default instance of fo_haupt, the one that fo_protokoll reads.
    ''' </summary>
    Function MainForm() As fo_haupt
        IO.Directory.CreateDirectory("c:/temp")
        ' In this process the program's own folder, where it finds Vorlage.ipj, is the test host's.
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Vorlage.ipj"), IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "Vorlage.ipj"), True)
        Environment.SetEnvironmentVariable("INVENTOR_ACTIVE_DOCUMENT", Nothing)
        Environment.SetEnvironmentVariable("INVENTOR_WORKSPACE", Nothing)
        Dim forms As Object = GetType(fo_haupt).Assembly.GetType("My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim form As fo_haupt = forms.fo_haupt
        form.Dispose()
        Return forms.fo_haupt
    End Function

    ''' <summary>
    ''' Raises an event of a control (OnClick, OnDoubleClick, OnKeyPress, ...) and returns the texts
    ''' of the dialogs that it opened. Each dialog gets answer; a file or folder dialog first gets
    ''' chosen (where given) as its choice. A dialog that is still open after many answers is closed and reported.
    ''' </summary>
    Function Raise(ByVal target As Object, ByVal onEvent As String, Optional ByVal e As EventArgs = Nothing, Optional ByVal chosen As String = Nothing, Optional ByVal answer As DialogResult = DialogResult.OK, Optional ByVal onDialog As Action(Of Form) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim ticks As Integer = 0
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each dialog As Form In Application.OpenForms
                                       If dialog.Modal Then
                                           ticks = ticks + 1
                                           Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", Hidden)
                                           Dim owner As FieldInfo = dialog.GetType().GetField("owner", Hidden)
                                           If message IsNot Nothing Then texts.Add(message.GetValue(dialog)) Else texts.Add(dialog.Text)
                                           If TypeOf owner?.GetValue(dialog) Is FolderBrowserDialog And chosen IsNot Nothing Then owner.GetValue(dialog).SelectedPath = chosen
                                           If TypeOf owner?.GetValue(dialog) Is OpenFileDialog Then owner.GetValue(dialog).FileName = chosen
                                           If onDialog Is Nothing Then dialog.DialogResult = answer Else onDialog(dialog)
                                           If ticks > 20 Then
                                               texts.Add("nicht geschlossen")
                                               dialog.DialogResult = DialogResult.Abort
                                           End If
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            target.GetType().GetMethod(onEvent, Hidden, Nothing, {If(e, EventArgs.Empty).GetType()}, Nothing).Invoke(target, {If(e, EventArgs.Empty)})
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        Finally
            timer.Dispose()
        End Try
        Return texts
    End Function

    ''' <summary>
    ''' Makes a new folder with a small project of stand-in files and returns it:
    ''' proj\A.idw shows proj\A.iam, which holds Welle twice (as Achse:1 and Achse:2) and a
    ''' suppressed Schraube from lib\norm (with its drawing); proj\B.idw shows proj\B.iam, which holds
    ''' Welle. The folder c:\temp is made in it for the program's runs.
    ''' </summary>
    Function NewProject() As String
        Dim root As String = IO.Path.Combine(IO.Path.GetTempPath(), "stcopy" & Guid.NewGuid().ToString("N"))
        WriteFile(root & "/proj/Welle.ipt", "property Bezeichnung=Welle")
        WriteFile(root & "/lib/norm/Schraube.ipt", "property Bezeichnung=Schraube")
        WriteFile(root & "/lib/norm/Schraube.idw", "occurrence Schraube|" & root & "/lib/norm/Schraube.ipt")
        WriteFile(root & "/proj/A.iam", "property Bezeichnung=Baugruppe", "occurrence Achse:1|" & root & "/proj/Welle.ipt", "occurrence Achse:2|" & root & "/proj/Welle.ipt", "suppressed Schraube:1|" & root & "/lib/norm/Schraube.ipt")
        WriteFile(root & "/proj/A.idw", "occurrence A|" & root & "/proj/A.iam")
        WriteFile(root & "/proj/B.iam", "occurrence Welle:1|" & root & "/proj/Welle.ipt")
        WriteFile(root & "/proj/B.idw", "occurrence B|" & root & "/proj/B.iam")
        IO.Directory.CreateDirectory(root & "/c:/temp")
        Return root
    End Function

    Sub WriteFile(ByVal path As String, ByVal ParamArray lines As String())
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        IO.File.WriteAllLines(path, lines)
    End Sub

    ''' <summary>
    ''' Sets the source (a file selects single-file mode) and the target root\out\P1, presses
    ''' Strukturkopie and returns the texts of the dialogs.
    ''' </summary>
    Function Copy(ByVal form As fo_haupt, ByVal root As String, ByVal source As String) As List(Of String)
        If IO.File.Exists(root & source) Then form.rb_onlyivfile.Checked = True
        form.tb_quellpfad.Text = root & source
        form.tb_neuerpfad.Text = root & "/out/P1"
        Return Raise(form.bt_kopiestart, "OnClick")
    End Function

    ''' <summary>
    ''' The files below root\out, each as "/out/...".
    ''' </summary>
    Function Copies(ByVal root As String) As String()
        Dim files As String() = Array.ConvertAll(IO.Directory.GetFiles(root & "/out", "*", IO.SearchOption.AllDirectories), Function(file) file.Substring(root.Length))
        Array.Sort(files, StringComparer.Ordinal)
        Return files
    End Function

    ''' <summary>
    ''' The lines of a stand-in file below root, with its paths written as "/" and below root.
    ''' </summary>
    Function Entries(ByVal root As String, ByVal file As String) As String()
        Return Array.ConvertAll(IO.File.ReadAllLines(root & file), Function(line) line.Replace("\", "/").Replace(root, ""))
    End Function
End Module
