' Stand-in for Inventor, not Inventor itself: Apprentice, made by CreateObject("Inventor.ApprenticeServer").
' Each object is one session over the stand-in's text files (see StandInDocument.vb).
Namespace Inventor

<System.Runtime.InteropServices.ProgId("Inventor.ApprenticeServer")> _
Public Class StandInApprentice
    Implements ApprenticeServerComponent, FileSaveAs, FileLocations

    Private ReadOnly docs As New Dictionary(Of String, StandInDocument)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly queue As New List(Of KeyValuePair(Of StandInDocument, String))
    Private ReadOnly written As New List(Of StandInDocument)

    Public Function Open(ByVal FullDocumentName As String) As ApprenticeServerDocument Implements ApprenticeServerComponent.Open
        Return StandInDocument.Read(FullDocumentName, docs)
    End Function

    Public Sub Close() Implements ApprenticeServerComponent.Close
        docs.Clear()
        queue.Clear()
        written.Clear()
    End Sub

    Public ReadOnly Property FileLocations() As FileLocations Implements ApprenticeServerComponent.FileLocations
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property FileSaveAs() As FileSaveAs Implements ApprenticeServerComponent.FileSaveAs
        Get
            Return Me
        End Get
    End Property

    Public Property FileLocationsFile() As String Implements FileLocations.FileLocationsFile

    ''' <summary>
    ''' The folder of the project file; it follows FileLocationsFile, so a value set here is not kept.
    ''' </summary>
    Public Property Workspace() As String Implements FileLocations.Workspace
        Get
            Return IO.Path.GetDirectoryName(FileLocationsFile)
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Sub AddFileToSave(ByVal Document As Object, ByVal TargetFileName As String) Implements FileSaveAs.AddFileToSave
        queue.Add(New KeyValuePair(Of StandInDocument, String)(Document, TargetFileName))
    End Sub

    ''' <summary>
    ''' Gives each queued document its target, whose folder must exist, then writes each of them once,
    ''' after all are renamed. A copy written earlier in the session is written again where it
    ''' references a renamed document, so copies point at copies.
    ''' </summary>
    Public Sub ExecuteSaveAs() Implements FileSaveAs.ExecuteSaveAs
        Dim renamed As New List(Of StandInDocument)
        Try
            For Each item As KeyValuePair(Of StandInDocument, String) In queue
                Dim target As String = item.Value.Replace("\", "/")
                If Not IO.Directory.Exists(IO.Path.GetDirectoryName(target)) Then
                    Throw New IO.DirectoryNotFoundException("Zielordner fehlt: " & item.Value)
                End If
                item.Key.FullName = target
                renamed.Add(item.Key)
                If Not written.Contains(item.Key) Then written.Add(item.Key)
            Next
        Finally
            queue.Clear()
            For Each doc As StandInDocument In written
                If renamed.Contains(doc) Or doc.OccurrenceList.Exists(Function(occ) renamed.Contains(occ.Doc)) Then doc.Write()
            Next
        End Try
    End Sub
End Class

End Namespace
