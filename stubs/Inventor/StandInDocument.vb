' Stand-in for Inventor, not Inventor itself: its documents. A stand-in file (.ipt, .iam, .idw) is
' plain UTF-8 text, one entry a line:
'   property Name=Value        a property of "Design Tracking Properties"
'   occurrence Name|Path       a referenced file (an occurrence, or the model that a drawing shows)
'   suppressed Name|Path       a suppressed occurrence
' Full file names come back with "\", as Inventor gives them; a missing referenced file is left out.
Namespace Inventor

''' <summary>
''' One open file, as an Apprentice document and as an assembly of the running Inventor. It is also
''' its own property sets and its one set "Design Tracking Properties".
''' </summary>
Friend Class StandInDocument
    Implements ApprenticeServerDocument, Document, AssemblyDocument, AssemblyComponentDefinition, ComponentDefinition, PropertySets, PropertySet

    Friend FullName As String
    Friend ReadOnly PropertyList As New List(Of StandInProperty)
    Friend ReadOnly OccurrenceList As New List(Of StandInOccurrence)
    Private displayNameValue As String

    ''' <summary>
    ''' Reads the file and, once per session (docs, paths compared ignoring case), every file that it
    ''' references, directly or not.
    ''' </summary>
    Friend Shared Function Read(ByVal path As String, ByVal docs As Dictionary(Of String, StandInDocument)) As StandInDocument
        path = path.Replace("\", "/")
        Dim doc As StandInDocument = Nothing
        If docs.TryGetValue(path, doc) Then Return doc
        doc = New StandInDocument With {.FullName = path}
        docs(path) = doc
        For Each name As String In {"Bezeichnung", "Bauteilnummer", "Bestandsnummer"}
            doc.PropertyList.Add(New StandInProperty With {.DisplayName = name, .Value = ""})
        Next
        For Each line As String In IO.File.ReadAllLines(path)
            Dim entry As String() = line.Split(New Char() {" "c}, 2)
            If entry(0) = "property" Then
                Dim nameValue As String() = entry(1).Split(New Char() {"="c}, 2)
                Dim prop As StandInProperty = doc.PropertyList.Find(Function(p) p.DisplayName = nameValue(0))
                If prop Is Nothing Then
                    prop = New StandInProperty With {.DisplayName = nameValue(0)}
                    doc.PropertyList.Add(prop)
                End If
                prop.Value = nameValue(1)
            ElseIf entry(0) = "occurrence" Or entry(0) = "suppressed" Then
                Dim namePath As String() = entry(1).Split(New Char() {"|"c}, 2)
                If IO.File.Exists(namePath(1).Replace("\", "/")) Then
                    doc.OccurrenceList.Add(New StandInOccurrence With {.Owner = doc, .Name = namePath(0), .Suppressed = entry(0) = "suppressed", .Doc = Read(namePath(1), docs)})
                End If
            End If
        Next
        Return doc
    End Function

    ''' <summary>
    ''' Writes the file under its current name, each reference under the current name of its
    ''' document.
    ''' </summary>
    Friend Sub Write()
        Dim lines As New List(Of String)
        For Each prop As StandInProperty In PropertyList
            lines.Add("property " & prop.DisplayName & "=" & prop.Value)
        Next
        For Each occ As StandInOccurrence In OccurrenceList
            lines.Add(If(occ.Suppressed, "suppressed ", "occurrence ") & occ.Name & "|" & occ.Doc.FullName)
        Next
        IO.File.WriteAllLines(FullName, lines)
    End Sub

    ''' <summary>
    ''' Adds every document that doc references, directly or not, each once, in the order met.
    ''' </summary>
    Private Function AllReferenced(ByVal doc As StandInDocument, ByVal found As List(Of StandInDocument)) As StandInCollection
        For Each occ As StandInOccurrence In doc.OccurrenceList
            If occ.Doc IsNot Me And Not found.Contains(occ.Doc) Then
                found.Add(occ.Doc)
                AllReferenced(occ.Doc, found)
            End If
        Next
        Return New StandInCollection(found)
    End Function

    Public ReadOnly Property Type() As ObjectTypeEnum Implements ApprenticeServerDocument.Type
        Get
            Return ObjectTypeEnum.kApprenticeServerDocumentObject
        End Get
    End Property

    Public ReadOnly Property DocumentType() As ObjectTypeEnum Implements AssemblyDocument.Type
        Get
            Return ObjectTypeEnum.kDocumentObject
        End Get
    End Property

    Public Property FullFileName() As String Implements ApprenticeServerDocument.FullFileName, ApprenticeServerDocument.FullDocumentName, _Document.FullFileName, AssemblyDocument.FullFileName
        Get
            Return FullName.Replace("/", "\")
        End Get
        Set(ByVal value As String)
            FullName = value.Replace("\", "/")
        End Set
    End Property

    Public Property DisplayName() As String Implements ApprenticeServerDocument.DisplayName, AssemblyDocument.DisplayName
        Get
            If displayNameValue Is Nothing Then Return IO.Path.GetFileNameWithoutExtension(FullName)
            Return displayNameValue
        End Get
        Set(ByVal value As String)
            displayNameValue = value
        End Set
    End Property

    Public ReadOnly Property NeedsMigrating() As Boolean Implements ApprenticeServerDocument.NeedsMigrating
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property PropertySets() As PropertySets Implements ApprenticeServerDocument.PropertySets
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property AllReferencedDocuments() As ApprenticeServerDocuments Implements ApprenticeServerDocument.AllReferencedDocuments
        Get
            Return AllReferenced(Me, New List(Of StandInDocument))
        End Get
    End Property

    Private ReadOnly Property AllReferencedDocumentsEnumerator() As DocumentsEnumerator Implements _Document.AllReferencedDocuments
        Get
            Return AllReferenced(Me, New List(Of StandInDocument))
        End Get
    End Property

    Public Sub Close() Implements ApprenticeServerDocument.Close
    End Sub

    Public Sub Save2(Optional ByVal SaveDependents As Boolean = True, Optional ByVal DocumentsToSave As Object = Nothing) Implements AssemblyDocument.Save2
        Write()
    End Sub

    Public Sub Update() Implements AssemblyDocument.Update
    End Sub

    Public ReadOnly Property ComponentDefinition() As AssemblyComponentDefinition Implements AssemblyDocument.ComponentDefinition
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property Occurrences() As ComponentOccurrences Implements ComponentDefinition.Occurrences
        Get
            Return New StandInCollection(OccurrenceList)
        End Get
    End Property

    Public Sub FlushToFile() Implements PropertySets.FlushToFile
        Write()
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements PropertySets.GetEnumerator, IEnumerable.GetEnumerator
        Return New PropertySet() {Me}.GetEnumerator()
    End Function

    Public ReadOnly Property Name() As String Implements PropertySet.Name
        Get
            Return "Design Tracking Properties"
        End Get
    End Property

    Public Function GetPropertyEnumerator() As IEnumerator Implements PropertySet.GetEnumerator
        Return PropertyList.GetEnumerator()
    End Function
End Class

Friend Class StandInProperty
    Implements [Property]

    Public Property DisplayName() As String Implements [Property].DisplayName
    Public Property Value() As Object Implements [Property].Value
End Class

''' <summary>
''' A reference of a document, with the descriptors of its file.
''' </summary>
Friend Class StandInOccurrence
    Implements ComponentOccurrence, DocumentDescriptor, FileDescriptor

    Friend Owner As StandInDocument
    Friend Doc As StandInDocument

    Public Property Name() As String Implements ComponentOccurrence.Name
    Public Property Suppressed() As Boolean Implements ComponentOccurrence.Suppressed

    Public Sub Unsuppress() Implements ComponentOccurrence.Unsuppress
        Suppressed = False
    End Sub

    Public Sub Suppress() Implements ComponentOccurrence.Suppress
        Suppressed = True
    End Sub

    Public Sub Delete() Implements ComponentOccurrence.Delete
        Owner.OccurrenceList.Remove(Me)
    End Sub

    Public ReadOnly Property ReferencedDocumentDescriptor() As DocumentDescriptor Implements ComponentOccurrence.ReferencedDocumentDescriptor
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property ReferencedFileDescriptor() As FileDescriptor Implements DocumentDescriptor.ReferencedFileDescriptor
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property FullFileName() As String Implements DocumentDescriptor.FullDocumentName, FileDescriptor.FullFileName
        Get
            Return Doc.FullFileName
        End Get
    End Property
End Class

''' <summary>
''' Documents or occurrences, counted from 1. For Each walks a snapshot, so Delete inside the loop is
''' safe.
''' </summary>
Friend Class StandInCollection
    Implements ApprenticeServerDocuments, DocumentsEnumerator, ComponentOccurrences

    Private ReadOnly items As IList

    Public Sub New(ByVal items As IList)
        Me.items = items
    End Sub

    Public ReadOnly Property Document(ByVal Index As Integer) As ApprenticeServerDocument Implements ApprenticeServerDocuments.Item
        Get
            Return items(Index - 1)
        End Get
    End Property

    Public ReadOnly Property Occurrence(ByVal Index As Integer) As ComponentOccurrence Implements ComponentOccurrences.Item
        Get
            Return items(Index - 1)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer Implements ApprenticeServerDocuments.Count, DocumentsEnumerator.Count
        Get
            Return items.Count
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements ApprenticeServerDocuments.GetEnumerator, ComponentOccurrences.GetEnumerator, IEnumerable.GetEnumerator
        Return New ArrayList(items).GetEnumerator()
    End Function
End Class

End Namespace
