' Stand-in for Inventor, not Inventor itself: the running Inventor, made by
' CreateObject("Inventor.Application"). What is open in it is set from outside: INVENTOR_ACTIVE_DOCUMENT
' is the path of the active document (none where unset) and INVENTOR_WORKSPACE the workspace of the
' active project. Its files are the stand-in's text files (see StandInDocument.vb).
Namespace Inventor

''' <summary>
''' One object serves as the application, its document collection, file locations, transient
''' objects, project manager and active project, each of those properties returning itself.
''' Documents opened through it are read once per instance and shared by path, ignoring case.
''' </summary>
<System.Runtime.InteropServices.ProgId("Inventor.Application")> _
Public Class StandInApplication
    Implements Application, Documents, FileLocations, TransientObjects, DesignProjectManager, DesignProject

    Private ReadOnly docs As New Dictionary(Of String, StandInDocument)(StringComparer.OrdinalIgnoreCase)

    Public ReadOnly Property ApplicationType() As ObjectTypeEnum Implements Application.Type
        Get
            Return ObjectTypeEnum.kApplicationObject
        End Get
    End Property

    Public ReadOnly Property ActiveDocument() As _Document Implements Application.ActiveDocument
        Get
            Dim path As String = Environment.GetEnvironmentVariable("INVENTOR_ACTIVE_DOCUMENT")
            If String.IsNullOrEmpty(path) Then Return Nothing
            Return StandInDocument.Read(path, docs)
        End Get
    End Property

    Public ReadOnly Property ActiveDocumentType() As DocumentTypeEnum Implements Application.ActiveDocumentType
        Get
            Select Case IO.Path.GetExtension(Environment.GetEnvironmentVariable("INVENTOR_ACTIVE_DOCUMENT") & "").ToLower
                Case ".ipt"
                    Return DocumentTypeEnum.kPartDocumentObject
                Case ".iam"
                    Return DocumentTypeEnum.kAssemblyDocumentObject
                Case ".idw"
                    Return DocumentTypeEnum.kDrawingDocumentObject
                Case Else
                    Return DocumentTypeEnum.kUnknownDocumentObject
            End Select
        End Get
    End Property

    Public Property SilentOperation() As Boolean Implements Application.SilentOperation
    Public Property WindowState() As WindowsSizeEnum = WindowsSizeEnum.kNormalWindow Implements Application.WindowState
    Public Property Workspace() As String = Environment.GetEnvironmentVariable("INVENTOR_WORKSPACE") Implements FileLocations.Workspace, DesignProject.WorkspacePath
    Public Property FileLocationsFile() As String Implements FileLocations.FileLocationsFile

    Public ReadOnly Property Documents() As Documents Implements Application.Documents
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property FileLocations() As FileLocations Implements Application.FileLocations
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property TransientObjects() As TransientObjects Implements Application.TransientObjects
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property DesignProjectManager() As DesignProjectManager Implements Application.DesignProjectManager
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property ProjectManagerType() As ObjectTypeEnum Implements DesignProjectManager.Type
        Get
            Return ObjectTypeEnum.kDesignProjectManagerObject
        End Get
    End Property

    Public ReadOnly Property ActiveDesignProject() As DesignProject Implements DesignProjectManager.ActiveDesignProject
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property ProjectType() As ObjectTypeEnum Implements DesignProject.Type
        Get
            Return ObjectTypeEnum.kDesignProjectObject
        End Get
    End Property

    Public Function Open(ByVal FullDocumentName As String, Optional ByVal OpenVisible As Boolean = True) As Document Implements Documents.Open
        Return StandInDocument.Read(FullDocumentName, docs)
    End Function

    ''' <summary>
    ''' This stub ignores Options and OpenVisible, unlike Inventor, which applies the options when
    ''' it opens the file.
    ''' </summary>
    Public Function OpenWithOptions(ByVal FullDocumentName As String, ByVal Options As NameValueMap, Optional ByVal OpenVisible As Boolean = True) As Document Implements Documents.OpenWithOptions
        Return StandInDocument.Read(FullDocumentName, docs)
    End Function

    ''' <summary>
    ''' Drops all open documents unsaved.
    ''' </summary>
    Public Sub CloseAll(Optional ByVal UnreferencedOnly As Boolean = False) Implements Documents.CloseAll
        docs.Clear()
    End Sub

    Public Function CreateNameValueMap() As NameValueMap Implements TransientObjects.CreateNameValueMap
        Return New StandInNameValueMap
    End Function
End Class

Friend Class StandInNameValueMap
    Implements NameValueMap

    Private ReadOnly values As New Dictionary(Of String, Object)

    Public Sub Add(ByVal Name As String, ByVal Value As Object) Implements NameValueMap.Add
        values.Add(Name, Value)
    End Sub
End Class

End Namespace
