Imports System.Runtime.InteropServices

Namespace Inventor

''' <summary>
''' Embedded interop type: the GUID must equal the application's own interface ID, or casting its
''' COM object to this interface fails. Only the members in use are declared. Calls go through
''' IDispatch by DispId, so member order does not matter, but every DispId must match the type
''' library.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("70109AA0-63C1-11D2-B78B-0060B0EC020B")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Reflection.DefaultMemberAttribute("Type")> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface Application
    ' Properties
    <DispId(0)> _
    ReadOnly Property Type() As ObjectTypeEnum

    ''' <summary>
    ''' A wrong DispId is not caught by the compiler. At run time it calls a different member or
    ''' throws a COMException.
    ''' </summary>
    <DispId(50331907)> _
    ReadOnly Property Documents() As <MarshalAs(UnmanagedType.Interface)> Documents

    ''' <summary>
    ''' Only the getter is declared, so this property cannot be assigned. Workspace and
    ''' FileLocationsFile are changed on the FileLocations object it returns. The same interface is
    ''' also reached from ApprenticeServerComponent.FileLocations under a different DispId.
    ''' </summary>
    <DispId(50331943)> _
    ReadOnly Property FileLocations() As <MarshalAs(UnmanagedType.Interface)> FileLocations

    ''' <summary>
    ''' Starts the options flow. CreateNameValueMap on the returned object builds the NameValueMap
    ''' that Documents.OpenWithOptions takes as its Options argument.
    ''' </summary>
    <DispId(50331961)> _
    ReadOnly Property TransientObjects() As <MarshalAs(UnmanagedType.Interface)> TransientObjects

    ''' <summary>
    ''' First step of the chain DesignProjectManager, then ActiveDesignProject, then WorkspacePath.
    ''' Each step is a separate dispatch call that returns a runtime callable wrapper around the
    ''' application's object.
    ''' </summary>
    <DispId(50332002)> _
    ReadOnly Property DesignProjectManager() As <MarshalAs(UnmanagedType.Interface)> DesignProjectManager

    ''' <summary>
    ''' Typed as _Document, which declares only FullFileName and AllReferencedDocuments. Members of
    ''' AssemblyDocument need a cast of the returned object, and the cast runs a QueryInterface for
    ''' that interface's GUID.
    ''' </summary>
    <DispId(50331905)> _
    ReadOnly Property ActiveDocument() As <MarshalAs(UnmanagedType.Interface)> _Document

    ''' <summary>
    ''' A value the enum does not name still arrives as its integer. A Select Case over the four
    ''' named DocumentTypeEnum members then falls to Case Else for it.
    ''' </summary>
    <DispId(50331906)> _
    ReadOnly Property ActiveDocumentType() As DocumentTypeEnum

    ''' <summary>
    ''' Settable: assigning this changes the state of the running application, not of a local copy.
    ''' </summary>
    <DispId(50331954)> _
    Property SilentOperation() As Boolean

    ''' <summary>
    ''' Settable like SilentOperation, so a write goes straight to the application's main window.
    ''' </summary>
    <DispId(50331978)> _
    Property WindowState() As WindowsSizeEnum

End Interface


''' <summary>
''' Type sits at DispId 0, the dispatch default member, and DefaultMember mirrors that on the .NET
''' side.
''' </summary>
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.GuidAttribute("C343ED83-A129-11D3-B799-0060B0F159EF")> _
<System.Reflection.DefaultMemberAttribute("Type")> _
<System.Runtime.InteropServices.ComImport()> _
Public Interface ApprenticeServerDocument
    ' Properties
    <System.Runtime.InteropServices.DispId(0)> _
    ReadOnly Property Type() As ObjectTypeEnum

    ''' <summary>
    ''' Strings cross the COM boundary as BSTR and are converted to and from .NET strings by the
    ''' marshaller.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50340741)> _
    ReadOnly Property FullFileName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    ''' <summary>
    ''' Settable, unlike FullFileName beside it. An assignment is sent to the document object as a
    ''' property-put on this DispId.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50340740)> _
    Property DisplayName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    ''' <summary>
    ''' The COM VARIANT_BOOL result is converted by the marshaller to a .NET True or False, so
    ''' callers test it as an ordinary Boolean.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50341134)> _
    ReadOnly Property NeedsMigrating() As Boolean

    ''' <summary>
    ''' For Each over the returned collection yields each set as Object, which is cast to
    ''' PropertySet. For Each over that set then yields items that are cast to [Property].
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50340757)> _
    ReadOnly Property PropertySets() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> PropertySets

    ''' <summary>
    ''' A second name string beside FullFileName, read under its own DispId. The two are separate
    ''' dispatch calls, and nothing here ties their values together.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50340643)> _
    ReadOnly Property FullDocumentName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    ''' <summary>
    ''' Returns a COM collection that can be enumerated with For Each through
    ''' ApprenticeServerDocuments.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50340646)> _
    ReadOnly Property AllReferencedDocuments() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ApprenticeServerDocuments

    ' Methods
    <System.Runtime.InteropServices.DispId(50340766)> _
    Sub Close()

End Interface


''' <summary>
''' Inheriting IEnumerable together with the DispId -4 GetEnumerator lets For Each walk the
''' documents through the COM enumerator.
''' </summary>
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.GuidAttribute("59D3FA3A-ACE0-11D3-B79A-0060B0F159EF")> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
<System.Runtime.InteropServices.ComImport()> _
Public Interface ApprenticeServerDocuments
    Inherits IEnumerable
    ' Properties
    <System.Runtime.InteropServices.DispId(0)> _
    Default ReadOnly Property Item(<System.Runtime.InteropServices.[In]()> ByVal Index As Integer) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ApprenticeServerDocument

    ''' <summary>
    ''' ApprenticeServerDocuments.Count and DocumentsEnumerator.Count use this same DispId. Count
    ''' and the DispId 0 Item indexer give indexed access besides For Each, but the valid Index
    ''' range is decided by the application, not here.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(2130706438)> _
    ReadOnly Property Count() As Integer

    ' Methods
    <System.Runtime.InteropServices.DispId(-4)> _
    Function GetEnumerator() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> IEnumerator

End Interface

''' <summary>
''' Has its own IID, different from _Document's. A document obtained as _Document or Document
''' becomes an AssemblyDocument only through a cast, which queries the COM object for this GUID and
''' throws InvalidCastException if the object does not implement it.
''' </summary>
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("29F0D465-C114-11D2-B77F-0060B0F159EF")> _
<System.Reflection.DefaultMemberAttribute("Type")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
Public Interface AssemblyDocument
    ' Properties
    <System.Runtime.InteropServices.DispId(0)> _
    ReadOnly Property Type() As ObjectTypeEnum

    ''' <summary>
    ''' Settable like ApprenticeServerDocument.DisplayName, but under a different DispId. Same-named
    ''' members carry different DispIds on different interfaces, so a declaration cannot be copied
    ''' from one interface to another unchanged.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50332161)> _
    Property DisplayName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    ''' <summary>
    ''' Shares DispId 50332162 with _Document.FullFileName, which is declared read-only. Here a
    ''' setter is declared as well, so an assignment issues a property-put on that DispId.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50332162)> _
    Property FullFileName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    ''' <summary>
    ''' Leaving out SaveDependents passes True. DocumentsToSave is marshalled as a VARIANT and passes
    ''' Nothing when left out.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50332262)> _
    Sub Save2(<System.Runtime.InteropServices.[In]()> Optional ByVal SaveDependents As Boolean = True, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.[Struct])> Optional ByVal DocumentsToSave As Object = Nothing)

    ''' <summary>
    ''' Takes no arguments and returns nothing. A failure reported by the application surfaces at
    ''' this call as an exception, typically a COMException.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50332206)> _
    Sub Update()

    ''' <summary>
    ''' Returns AssemblyComponentDefinition, which declares no members. Reading Occurrences needs
    ''' the result cast to ComponentDefinition.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(100663554)> _
    ReadOnly Property ComponentDefinition() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> AssemblyComponentDefinition
End Interface

''' <summary>
''' Casting an AssemblyComponentDefinition object to this type is a QueryInterface for this GUID,
''' and it succeeds only if the application's object implements it. Occurrences then returns the
''' collection that is walked with For Each or read by Index.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("5DF8601E-6B16-11D3-B794-0060B0F159EF")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface ComponentDefinition
    ' Properties
    <System.Runtime.InteropServices.DispId(67113268)> _
    ReadOnly Property Occurrences() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ComponentOccurrences
End Interface

''' <summary>
''' The item type of ComponentOccurrences. Each occurrence carries a settable name, a suppression
''' flag and a DocumentDescriptor reached through ReferencedDocumentDescriptor.
''' </summary>
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.GuidAttribute("5DF86020-6B16-11D3-B794-0060B0F159EF")> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
<System.Runtime.InteropServices.ComImport()> _
Public Interface ComponentOccurrence
    ''' <summary>
    ''' Settable. An assignment is a property-put on the occurrence inside the application's
    ''' document, not on a value held in .NET.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(67113787)> _
    Property Name() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    ''' <summary>
    ''' Acts on the occurrence inside the document held by the application, so the removal is seen
    ''' by every later read of Occurrences.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(67113793)> _
    Sub Delete()

    ''' <summary>
    ''' Start of the chain DocumentDescriptor, then ReferencedFileDescriptor, then FullFileName.
    ''' DocumentDescriptor.FullDocumentName is a separate string read on the first step of that
    ''' chain.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(67113818)> _
    ReadOnly Property ReferencedDocumentDescriptor() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> DocumentDescriptor

    ''' <summary>
    ''' Only read through this declaration. No setter is declared, so nothing here assigns the flag
    ''' directly.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(67113828)> _
    ReadOnly Property Suppressed() As Boolean

    ''' <summary>
    ''' Declared with an explicit DispId, unlike Suppress below, so this call is dispatched by
    ''' number.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(67113833)> _
    Sub Unsuppress()

    ''' <summary>
    ''' No source gives the DispId of Suppress, so none is declared: the call finds the member by
    ''' its name.
    ''' </summary>
    Sub Suppress()
End Interface


''' <summary>
''' For Each over the occurrences uses the DispId -4 enumerator. The default Item indexer answers to
''' DispId 0.
''' </summary>
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("5DF86024-6B16-11D3-B794-0060B0F159EF")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
Public Interface ComponentOccurrences
    Inherits IEnumerable
    ' Properties
    <System.Runtime.InteropServices.DispId(0)> _
    Default ReadOnly Property Item(<System.Runtime.InteropServices.[In]()> ByVal Index As Integer) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ComponentOccurrence

    ' Methods
    <System.Runtime.InteropServices.DispId(-4)> _
    Function GetEnumerator() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> IEnumerator

End Interface

''' <summary>
''' Reached from DesignProjectManager.ActiveDesignProject. Only Type and WorkspacePath are declared.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("9A14B139-7101-40B1-BD92-B3F9870DC7F0")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
<System.Reflection.DefaultMemberAttribute("Type")> _
Public Interface DesignProject
    ' Properties
    <System.Runtime.InteropServices.DispId(0)> _
    ReadOnly Property Type() As ObjectTypeEnum

    ''' <summary>
    ''' Assigning this writes to the project object inside the application, not to a value held
    ''' here.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50379039)> _
    Property WorkspacePath() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

End Interface


''' <summary>
''' As with Application, DefaultMember names Type because Type is declared at DispId 0.
''' </summary>
<System.Reflection.DefaultMemberAttribute("Type")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("4A60CB5E-1EE8-4180-A801-194704F3021E")> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface DesignProjectManager
    ' Properties
    <System.Runtime.InteropServices.DispId(0)> _
    ReadOnly Property Type() As ObjectTypeEnum

    ''' <summary>
    ''' Returns a DesignProject wrapper, whose WorkspacePath can then be read or assigned.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50401026)> _
    ReadOnly Property ActiveDesignProject() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> DesignProject

End Interface

''' <summary>
''' These are the values returned by the DispId 0 Type properties. Each must equal the number the
''' application sends, because the marshaller passes the integer unchanged. Example: a Type of
''' 50331904 compares equal to kApplicationObject. An unlisted value still arrives, compares unequal
''' to all five members, and ToString shows it as its number.
''' </summary>
Public Enum ObjectTypeEnum
    kApplicationObject = 50331904
    kDocumentObject = 50332160
    kApprenticeServerDocumentObject = 50340736
    kDesignProjectObject = 50379008
    kDesignProjectManagerObject = 50401024
End Enum

''' <summary>
''' Values returned by Application.ActiveDocumentType. The four members run consecutively from 12289
''' to 12292. A new member must take the application's own number, not simply the next integer.
''' </summary>
Public Enum DocumentTypeEnum
    kUnknownDocumentObject = 12289
    kPartDocumentObject = 12290
    kAssemblyDocumentObject = 12291
    kDrawingDocumentObject = 12292
End Enum

''' <summary>
''' Values for the settable Application.WindowState. A number read back that is outside these three
''' still arrives as its integer and matches none of the members.
''' </summary>
Public Enum WindowsSizeEnum
    kNormalWindow = 32513
    kMaximize = 32514
    kMinimize = 32515
End Enum

''' <summary>
''' Document inherits this interface and carries the same IID, so both declarations name one COM
''' interface. ActiveDocument returns this base name, while Documents.Open returns Document.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("70109AA1-63C1-11D2-B78B-0060B0EC020B")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface _Document
    ''' <summary>
    ''' Read-only here, while AssemblyDocument declares a setter on the same DispId.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50332162)> _
    ReadOnly Property FullFileName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    ''' <summary>
    ''' Returns DocumentsEnumerator, not ApprenticeServerDocuments as ApprenticeServerDocument does.
    ''' Through this declaration only its Count can be read.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50332242)> _
    ReadOnly Property AllReferencedDocuments() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> DocumentsEnumerator
End Interface

''' <summary>
''' The coclass interface: same IID as _Document, which it extends without members of its own.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("70109AA1-63C1-11D2-B78B-0060B0EC020B")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface Document
    Inherits _Document
End Interface

''' <summary>
''' No source gives the DispId of Count; 2130706438 is the one every collection in this file uses.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("ACE59077-7778-11D4-8DD8-0010B541CAA8")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface DocumentsEnumerator
    ''' <summary>
    ''' This interface neither inherits IEnumerable nor declares a DispId -4 GetEnumerator. For Each
    ''' therefore does not compile against this type, unlike ApprenticeServerDocuments.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(2130706438)> _
    ReadOnly Property Count() As Integer
End Interface

''' <summary>
''' Reached through Application.Documents. Open and OpenWithOptions return Document, whose usable
''' members are those inherited from _Document.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("70109AA2-63C1-11D2-B78B-0060B0EC020B")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface Documents
    ' Methods
    <System.Runtime.InteropServices.DispId(50332418)> _
    Function Open(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal FullDocumentName As String, <System.Runtime.InteropServices.[In]()> Optional ByVal OpenVisible As Boolean = True) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> Document

    ''' <summary>
    ''' Options is a NameValueMap built with TransientObjects.CreateNameValueMap and filled with Add
    ''' before the call. It has no default and must be given at each call. OpenVisible becomes True
    ''' when left out, because the compiler supplies that value at the call site.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50332419)> _
    Function OpenWithOptions(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal FullDocumentName As String, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal Options As NameValueMap, <System.Runtime.InteropServices.[In]()> Optional ByVal OpenVisible As Boolean = True) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> Document

    ''' <summary>
    ''' UnreferencedOnly defaults to False when omitted. The compiler writes that default into each
    ''' call site, so changing it here affects only code compiled afterwards.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50332420)> _
    Sub CloseAll(<System.Runtime.InteropServices.[In]()> Optional ByVal UnreferencedOnly As Boolean = False)
End Interface

''' <summary>
''' Occurrences are read through ComponentDefinition, so no member is declared here.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("AA044AA1-D685-11D3-B7A0-0060B0F159EF")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface AssemblyComponentDefinition
End Interface

''' <summary>
''' Returned by ComponentOccurrence.ReferencedDocumentDescriptor. It gives a name string directly
''' and a FileDescriptor one step further on.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("D755CFCA-9E02-4A08-AFE8-7178E818C763")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface DocumentDescriptor
    ''' <summary>
    ''' A name read directly from the descriptor, separate from the FullFileName reached through
    ''' ReferencedFileDescriptor.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50407938)> _
    ReadOnly Property FullDocumentName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    ''' <summary>
    ''' Returns a FileDescriptor whose only declared member is FullFileName.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50407941)> _
    ReadOnly Property ReferencedFileDescriptor() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> FileDescriptor
End Interface

''' <summary>
''' The last step of the chain ComponentOccurrence, DocumentDescriptor, FileDescriptor.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("67CF708B-CA38-419D-8016-19CEAA5FBB7D")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface FileDescriptor
    ''' <summary>
    ''' Read-only. Its DispId differs from every other FullFileName in this file, so each
    ''' declaration works only against its own interface.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50407681)> _
    ReadOnly Property FullFileName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
End Interface

''' <summary>
''' One declaration serves both Application.FileLocations and
''' ApprenticeServerComponent.FileLocations, so a change here affects both paths.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("0BF73FD9-1253-11D3-B789-0060B0F159EF")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface FileLocations
    ''' <summary>
    ''' Settable. An assignment sends a BSTR through a property-put to the application's
    ''' file-locations object.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50339585)> _
    Property Workspace() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    ''' <summary>
    ''' Settable in the same way as Workspace, under its own DispId.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50339599)> _
    Property FileLocationsFile() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
End Interface

''' <summary>
''' Only CreateNameValueMap is declared, so this interface serves solely as the source of option
''' maps.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("6BA435D7-BBD6-11D4-8DE6-0010B541CAA8")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface TransientObjects
    ''' <summary>
    ''' The returned wrapper is filled with Add and then passed as the Options argument of
    ''' Documents.OpenWithOptions.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50350339)> _
    Function CreateNameValueMap() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> NameValueMap
End Interface

''' <summary>
''' Only Add is declared, so a map can be filled but not read back or enumerated through this
''' interface.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("6BA435DD-BBD6-11D4-8DE6-0010B541CAA8")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface NameValueMap
    ''' <summary>
    ''' Value travels as a VARIANT: a .NET Boolean becomes VT_BOOL, an Integer VT_I4 and a String
    ''' VT_BSTR. The .NET type chosen at the call therefore decides the variant type the application
    ''' receives.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50351105)> _
    Sub Add(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal Name As String, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.[Struct])> ByVal Value As Object)
End Interface

''' <summary>
''' For Each walks the property sets through the DispId -4 enumerator, as with the other collections.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("73F35CC8-ED6E-11D2-B785-0060B0F159EF")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface PropertySets
    Inherits IEnumerable
    ' Methods
    <System.Runtime.InteropServices.DispId(50338308)> _
    Sub FlushToFile()

    ''' <summary>
    ''' Yields each property set as Object. A cast to PropertySet gives the set's Name and its own
    ''' enumerator.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(-4)> _
    Function GetEnumerator() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> IEnumerator
End Interface

''' <summary>
''' Both a named object and a collection. For Each over it walks the [Property] items through its
''' DispId -4 enumerator, and each item comes back as Object to be cast.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("73F35CC7-ED6E-11D2-B785-0060B0F159EF")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface PropertySet
    Inherits IEnumerable
    ''' <summary>
    ''' A read-only string belonging to the set itself, not to any of its items.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50338570)> _
    ReadOnly Property Name() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    ' Methods
    <System.Runtime.InteropServices.DispId(-4)> _
    Function GetEnumerator() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> IEnumerator
End Interface

''' <summary>
''' Brackets are needed because Property is a Visual Basic keyword. Written this way, the name
''' refers to this interface.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("73F35CC9-ED6E-11D2-B785-0060B0F159EF")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface [Property]
    ''' <summary>
    ''' Read-only. Value is the only member that can be assigned through this interface.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50339078)> _
    ReadOnly Property DisplayName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

    ''' <summary>
    ''' Marshalled as a VARIANT in both directions. Reading gives a boxed .NET value whose type
    ''' follows the variant type, for example VT_BSTR as String. Writing converts the assigned .NET
    ''' value the same way as NameValueMap.Add.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50339075)> _
    Property Value() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.[Struct])> Object
End Interface

''' <summary>
''' Declared with the IID of the default interface ApprenticeServer. The coclass CLSID is
''' C343ED84-A129-11D3-B799-0060B0F159EF and its ProgId is "Inventor.ApprenticeServer".
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("C343ED82-A129-11D3-B799-0060B0F159EF")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface ApprenticeServerComponent
    ''' <summary>
    ''' The same FileLocations interface as on Application, reached here under this interface's own
    ''' DispId.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50341125)> _
    ReadOnly Property FileLocations() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> FileLocations

    ''' <summary>
    ''' Returns the object that receives AddFileToSave and ExecuteSaveAs calls for this component.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50341126)> _
    ReadOnly Property FileSaveAs() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> FileSaveAs

    ' Methods
    <System.Runtime.InteropServices.DispId(50341122)> _
    Function Open(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal FullDocumentName As String) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ApprenticeServerDocument

    ''' <summary>
    ''' Separate from ApprenticeServerDocument.Close. It has its own DispId and is called on the
    ''' component wrapper rather than on a document wrapper.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50341124)> _
    Sub Close()
End Interface

''' <summary>
''' Queued files are written by ExecuteSaveAs. Document is the ApprenticeServerDocument, passed as
''' IUnknown.
''' </summary>
<System.Runtime.InteropServices.ComImport()> _
<System.Runtime.InteropServices.GuidAttribute("9CAF98A3-33EA-11D3-B78F-0060B0F159EF")> _
<System.Runtime.InteropServices.TypeIdentifierAttribute()> _
<System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface FileSaveAs
    ''' <summary>
    ''' Given a runtime callable wrapper, the marshaller hands the application the COM object behind
    ''' it. TargetFileName crosses as a BSTR and is not checked here.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50339335)> _
    Sub AddFileToSave(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IUnknown)> ByVal Document As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal TargetFileName As String)

    ''' <summary>
    ''' Takes no arguments, so it acts only on what earlier AddFileToSave calls gave this same
    ''' FileSaveAs object.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(50337032)> _
    Sub ExecuteSaveAs()
End Interface

End Namespace
