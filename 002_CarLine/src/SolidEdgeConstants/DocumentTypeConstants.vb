Imports System.Runtime.InteropServices

Namespace SolidEdgeConstants

#Region "Enumerators"

    ''' <summary>
    ''' Identifies the types of documents available in Solid Edge.
    ''' </summary>
    ''' <remarks>
    ''' One use of the <see cref="DocumentTypeConstants"/>
    ''' enumerators is to determine the type of document to create
    ''' from the Documents collection.
    ''' </remarks>
    ''' <example>
    '''     This example creates a new part document from the
    '''     Documents collection.
    '''		<code language="vb">
    '''         Documents.Add(SolidEdgeConstants.DocumentTypeConstants.igPartDocument)
    '''     </code>
    ''' </example>
    <TypeIdentifier("c467a6f5-27ed-11d2-be30-080036b4d502", "SolidEdgeConstants.DocumentTypeConstants")>
    Public Enum DocumentTypeConstants As Integer

        ''' <summary>Represents a part document.</summary>
        igPartDocument = 1

        ''' <summary>Represents a draft document.</summary>
        igDraftDocument = 2

        ''' <summary>Represents an assembly document.</summary>
        igAssemblyDocument = 3

        ''' <summary>Represents a sheet metal document.</summary>
        igSheetMetalDocument = 4

        ''' <summary>Represents an unknown document type.</summary>
        igUnknownDocument = 5

        ''' <summary>Represents a weldment document.</summary>
        igWeldmentDocument = 6

        ''' <summary>Represents a weldment assembly document.</summary>
        igWeldmentAssemblyDocument = 7

        ''' <summary>Represents a synchronous part document.</summary>
        igSyncPartDocument = 8

        ''' <summary>Represents a synchronous sheet metal document.</summary>
        igSyncSheetMetalDocument = 9

        ''' <summary>Represents a synchronous assembly document.</summary>
        igSyncAssemblyDocument = 10

        ''' <summary>Represents an assembly document that was opened in ReadOnly mode.</summary>
        igAssemblyViewerDocument = 11

        ''' <summary>Represents a part document that was opened in ReadOnly mode.</summary>
        igPartViewerDocument = 12

        ''' <summary>Represents a draft document that was opened in ReadOnly mode.</summary>
        igDraftViewerDocument = 13

    End Enum

#End Region

End Namespace
