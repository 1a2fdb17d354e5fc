' Stand-in for Solid Edge and its type library (namespace SolidEdgeFramework): one running
' Solid Edge session per process with its open document, layers and the shared collection base.
' Not Solid Edge: the document is read from the file named by SOLIDEDGE_DOCUMENT.
Imports System.Collections
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.InteropServices

Namespace SolidEdgeFramework

    Public Enum SolidEdgeCommandConstants
        seRefreshViewCommand = 1
    End Enum

    ''' <summary>
    ''' The running Solid Edge. Every instance sees the same session: the open document is the
    ''' file named by SOLIDEDGE_DOCUMENT, opened once and kept while that variable names it and
    ''' nothing else writes the file.
    ''' </summary>
    <ProgId("SolidEdge.Application")>
    Public Class Application
        Private Shared oDocument As SolidEdgeDocument
        Private Shared dWritten As DateTime
        Private Shared bScreenUpdating As Boolean = True
        Private Shared sStatusBar As String = ""

        Public ReadOnly Property ActiveDocument As SolidEdgeDocument
            Get
                Dim sFile As String = Environment.GetEnvironmentVariable("SOLIDEDGE_DOCUMENT")
                If String.IsNullOrEmpty(sFile) OrElse Not File.Exists(sFile) Then
                    Throw New COMException("No document is open.")
                End If
                sFile = Path.GetFullPath(sFile)
                Dim dFile As DateTime = File.GetLastWriteTimeUtc(sFile)
                If oDocument Is Nothing OrElse oDocument.FullName <> sFile OrElse dFile > dWritten Then
                    If Path.GetExtension(sFile).ToLower() = ".dft" Then
                        oDocument = New SolidEdgeDraft.DraftDocument(sFile)
                    Else
                        oDocument = New SolidEdgeDocument(sFile)
                    End If
                    dWritten = dFile
                End If
                Return oDocument
            End Get
        End Property

        Public ReadOnly Property ActiveEnvironment As String
            Get
                Select Case Path.GetExtension(ActiveDocument.FullName).ToLower()
                    Case ".dft"
                        Return "Detail"
                    Case ".asm"
                        Return "Assembly"
                    Case Else
                        Return "Part"
                End Select
            End Get
        End Property

        Public ReadOnly Property Version As String
            Get
                Return If(Environment.GetEnvironmentVariable("SOLIDEDGE_VERSION"), "224.00.00.000")
            End Get
        End Property

        Public Property ScreenUpdating As Boolean
            Get
                Return bScreenUpdating
            End Get
            Set(value As Boolean)
                bScreenUpdating = value
            End Set
        End Property

        Public Property StatusBar As String
            Get
                Return sStatusBar
            End Get
            Set(value As String)
                sStatusBar = value
            End Set
        End Property

        ''' <summary>Refreshing the view shows the drawing: the stand-in writes it back to its file.</summary>
        Public Sub StartCommand(eCommand As SolidEdgeCommandConstants)
            If eCommand = SolidEdgeCommandConstants.seRefreshViewCommand AndAlso
               TypeOf oDocument Is SolidEdgeDraft.DraftDocument Then
                CType(oDocument, SolidEdgeDraft.DraftDocument).Save()
                dWritten = File.GetLastWriteTimeUtc(oDocument.FullName)
            End If
        End Sub
    End Class

    Public Class SolidEdgeDocument
        Public ReadOnly Property FullName As String

        Friend Sub New(sFile As String)
            FullName = sFile
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Path.GetFileName(FullName)
            End Get
        End Property
    End Class

    ''' <summary>A collection counted from 1, whose Item also takes an item's Name.</summary>
    Public MustInherit Class ItemList(Of T)
        Implements IEnumerable

        Friend ReadOnly List As New List(Of T)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function Item(Index As Object) As T
            If TypeOf Index Is String Then
                For Each oItem As Object In List
                    If oItem.Name = Index Then Return oItem
                Next
                Throw New COMException("No item named " & Index)
            End If
            Return List(CInt(Index) - 1)
        End Function

        ' A copy, so that an item may be deleted while the collection is walked.
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Layers
        Inherits ItemList(Of Layer)

        Public Function Add(Name As String) As Layer
            Dim oLayer As New Layer With {.Name = Name}
            List.Add(oLayer)
            Return oLayer
        End Function
    End Class

    Public Class Layer
        Public Property Name As String
    End Class

End Namespace
