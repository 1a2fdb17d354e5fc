' Stand-in for Solid Edge's type library (namespace SolidEdgeDraft): a draft document with its
' sheets, blocks and selection. Not Solid Edge: a .dft file here is the stand-in's own plain XML
' (Drawing, with Sheet and Block elements holding Layer, SurfaceFinishSymbol and Balloon).
Imports System.Xml.Linq
Imports SolidEdgeFramework
Imports SolidEdgeFrameworkSupport

Namespace SolidEdgeDraft

    Public Enum SheetSectionTypeConstants
        igWorkingSection = 0
        igBackgroundSection = 1
    End Enum

    Public Class DraftDocument
        Inherits SolidEdgeDocument

        Public ReadOnly Property Sheets As New Sheets
        Public ReadOnly Property Blocks As New Blocks
        Public ReadOnly Property SelectSet As New SelectSet
        Public Property ActiveSheet As Sheet

        Friend Sub New(sFile As String)
            MyBase.New(sFile)
            Dim oDrawing As XElement = XDocument.Load(sFile).Root
            For Each e As XElement In oDrawing.Elements("Sheet")
                Sheets.List.Add(New Sheet(Me, e))
            Next
            For Each e As XElement In oDrawing.Elements("Block")
                Blocks.List.Add(New Block(e.@name, e))
            Next
            ActiveSheet = Sheets.List.FirstOrDefault()
        End Sub

        Friend Sub Save()
            Dim oDrawing As New XElement("Drawing")
            For Each oSheet As Sheet In Sheets
                oDrawing.Add(oSheet.ToXml())
            Next
            For Each oBlock As Block In Blocks
                Dim e As XElement = oBlock.DefaultView.ToXml("Block")
                e.SetAttributeValue("name", oBlock.Name)
                oDrawing.Add(e)
            Next
            oDrawing.Save(FullName)
        End Sub
    End Class

    ''' <summary>The symbols and balloons of a sheet or of a block's view, and its 2D points.</summary>
    Public Class View
        Public ReadOnly Property SurfaceFinishSymbols As SurfaceFinishSymbols
        Public ReadOnly Property Balloons As Balloons
        Public ReadOnly Property Points2d As New Points2d

        Friend Sub New(e As XElement)
            SurfaceFinishSymbols = New SurfaceFinishSymbols(Me)
            Balloons = New Balloons(Me)
            For Each oItem As XElement In e.Elements("SurfaceFinishSymbol")
                ' Read before Add, so that only a symbol the file leaves unnamed gets a new name.
                Dim oSymbol As New SurfaceFinishSymbol
                oSymbol.Read(oItem)
                SurfaceFinishSymbols.Add(oSymbol)
            Next
            For Each oItem As XElement In e.Elements("Balloon")
                Balloons.Add(New Balloon()).Read(oItem)
            Next
        End Sub

        Friend Function ToXml(sElement As String) As XElement
            Return New XElement(sElement,
                                SurfaceFinishSymbols.List.Select(Function(o) o.ToXml()),
                                Balloons.List.Select(Function(o) o.ToXml()))
        End Function
    End Class

    Public Class Sheet
        Inherits View

        Private ReadOnly oDocument As DraftDocument
        Public ReadOnly Property Name As String
        Public ReadOnly Property SectionType As SheetSectionTypeConstants
        Public ReadOnly Property Layers As New Layers

        Friend Sub New(oDraft As DraftDocument, e As XElement)
            MyBase.New(e)
            oDocument = oDraft
            Name = e.@name
            If e.@section = "background" Then SectionType = SheetSectionTypeConstants.igBackgroundSection
            For Each oLayer As XElement In e.Elements("Layer")
                Layers.Add(oLayer.@name)
            Next
        End Sub

        ''' <summary>
        ''' Only ActiveSheet is set here, whereas Solid Edge's Sheet.Activate also brings that sheet
        ''' up in its window.
        ''' </summary>
        Public Sub Activate()
            oDocument.ActiveSheet = Me
        End Sub

        Friend Overloads Function ToXml() As XElement
            Dim e As XElement = ToXml("Sheet")
            e.Add(New XAttribute("name", Name),
                  New XAttribute("section", If(SectionType = SheetSectionTypeConstants.igBackgroundSection, "background", "working")))
            e.AddFirst(Layers.List.Select(Function(o) New XElement("Layer", New XAttribute("name", o.Name))))
            Return e
        End Function
    End Class

    Public Class Sheets
        Inherits ItemList(Of Sheet)
    End Class

    Public Class Block
        Public ReadOnly Property Name As String
        Public ReadOnly Property DefaultView As View

        Friend Sub New(sName As String, e As XElement)
            Name = sName
            DefaultView = New View(e)
        End Sub
    End Class

    Public Class Blocks
        Inherits ItemList(Of Block)

        ''' <summary>Adds the first sheet of a stand-in drawing as a block named after the file.</summary>
        Public Function AddBlockByFile(sFile As String) As Block
            Dim oBlock As New Block(IO.Path.GetFileNameWithoutExtension(sFile),
                                    XDocument.Load(sFile).Root.Element("Sheet"))
            List.Add(oBlock)
            Return oBlock
        End Function
    End Class

    Public Class SelectSet
        Inherits ItemList(Of Object)

        ''' <summary>
        ''' This only appends to a list, whereas Solid Edge also highlights the selected object in
        ''' its window.
        ''' </summary>
        Public Sub Add(oItem As Object)
            List.Add(oItem)
        End Sub

        Public Sub RemoveAll()
            List.Clear()
        End Sub
    End Class

End Namespace
