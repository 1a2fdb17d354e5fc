' Stand-in for Solid Edge's type library (namespace SolidEdgeFrameworkSupport): the surface
' finish symbols, balloons and 2D points of a sheet or a block view, with their styles and
' extents. Not Solid Edge: each object is kept as one element of the stand-in's drawing file.
Imports System.Collections
Imports System.Xml.Linq
Imports SolidEdgeFramework

Namespace SolidEdgeFrameworkSupport

    Public Enum DimSurfTextureSymTypeConstants
        igDimSurfaceFinishBasic = 1
        igDimSurfaceFinishMachined = 2
        igDimSurfaceFinishNoMaterialRemoval = 3
        igDimSurfaceFinishBasicHz = 4
        igDimSurfaceFinishNoMaterialRemovalHz = 6
    End Enum

    Public Enum DimSurfTextureLaySymTypeConstants
        igDimSurfaceFinishLayNone = 1
    End Enum

    Public Enum DimTermTypeConstants
        igDimStyleTermBlank = 1
    End Enum

    Public Class DimStyle
        Public Property Height As Double = 0.0035
        Public Property LineWidth As Double
        Public Property LeaderLineLength As Double
        Public Property TerminatorType As DimTermTypeConstants
        Public Property DrivenColor As Integer
        Public Property TextAutoFillBackground As Boolean
    End Class

    ''' <summary>
    ''' What a symbol and a balloon share: a position (the lower-left corner of its extent), a
    ''' layer, a style, and the collection it stands in.
    ''' </summary>
    Public MustInherit Class Placed
        Public Property Layer As String = ""
        Public Property Style As New DimStyle
        Public Property Parent As Object
        Friend X As Double
        Friend Y As Double
        Friend Owner As IList

        ''' <summary>The lines of text that the object shows.</summary>
        Protected MustOverride Function Lines() As String()

        ''' <summary>Width of the drawn sign beside the text, in text heights.</summary>
        Protected MustOverride Function SignWidth() As Double

        ''' <summary>
        ''' The extent: each character is 0.6 text heights wide, the sign adds its width, and each
        ''' line is one text height high; a symbol's sign adds one more height below its text.
        ''' </summary>
        Public Sub Range(ByRef x1 As Double, ByRef y1 As Double, ByRef x2 As Double, ByRef y2 As Double)
            Dim iChars As Integer = 0
            Dim oLines() As String = Lines()
            For Each sLine As String In oLines
                iChars = Math.Max(iChars, sLine.Length)
            Next
            x1 = X
            y1 = Y
            x2 = X + Style.Height * (SignWidth() + 0.6 * iChars)
            y2 = Y + Style.Height * (Math.Max(1, oLines.Length) + If(SignWidth() > 0, 1, 0))
        End Sub

        Public Sub Move(fromX As Double, fromY As Double, toX As Double, toY As Double)
            X += toX - fromX
            Y += toY - fromY
        End Sub

        Public Sub Delete()
            Owner.Remove(Me)
        End Sub

        Friend Overridable Sub Read(e As XElement)
            Layer = If(e.@layer, "")
            X = If(CType(e.Attribute("x"), Double?), 0)
            Y = If(CType(e.Attribute("y"), Double?), 0)
            Style.Height = If(CType(e.Attribute("height"), Double?), Style.Height)
        End Sub

        Friend Overridable Function ToXml() As XElement
            Return New XElement(Me.GetType().Name,
                                New XAttribute("layer", Layer), New XAttribute("x", X), New XAttribute("y", Y),
                                New XAttribute("height", Style.Height))
        End Function
    End Class

    Public Class SurfaceFinishSymbol
        Inherits Placed

        Public Property Name As String
        Public Property SurfaceFinishSymbol As DimSurfTextureSymTypeConstants = DimSurfTextureSymTypeConstants.igDimSurfaceFinishBasic
        Public Property RoughnessValue As String = ""
        Public Property Requirements As String = ""
        Public Property MachiningAllowance As String = ""
        Public Property ProductionMethod As String = ""
        Public Property SurfaceLaySymbol As DimSurfTextureLaySymTypeConstants = DimSurfTextureLaySymTypeConstants.igDimSurfaceFinishLayNone
        Public Property CompressSymbolSize As Boolean

        Protected Overrides Function Lines() As String()
            Return {RoughnessValue, ProductionMethod, MachiningAllowance}.Concat(Requirements.Split(vbCr)).ToArray()
        End Function

        Protected Overrides Function SignWidth() As Double
            Return 2
        End Function

        Friend Overrides Sub Read(e As XElement)
            MyBase.Read(e)
            Name = e.@name
            SurfaceFinishSymbol = If(CType(e.Attribute("type"), Integer?), 1)
            RoughnessValue = If(e.@roughness, "")
            Requirements = If(e.@requirements, "")
            MachiningAllowance = If(e.@allowance, "")
            ProductionMethod = If(e.@method, "")
            SurfaceLaySymbol = If(CType(e.Attribute("lay"), Integer?), 1)
        End Sub

        Friend Overrides Function ToXml() As XElement
            Dim e As XElement = MyBase.ToXml()
            e.Add(New XAttribute("name", Name), New XAttribute("type", CInt(SurfaceFinishSymbol)),
                  New XAttribute("roughness", RoughnessValue), New XAttribute("requirements", Requirements),
                  New XAttribute("allowance", MachiningAllowance), New XAttribute("method", ProductionMethod),
                  New XAttribute("lay", CInt(SurfaceLaySymbol)))
            Return e
        End Function
    End Class

    Public Class Balloon
        Inherits Placed

        Public Property BalloonTextPrefix As String = ""
        Public Property BalloonTextSuffix As String = ""

        Protected Overrides Function Lines() As String()
            Return {BalloonTextPrefix & BalloonTextSuffix}
        End Function

        Protected Overrides Function SignWidth() As Double
            Return 0
        End Function

        Friend Overrides Sub Read(e As XElement)
            MyBase.Read(e)
            BalloonTextPrefix = If(e.@prefix, "")
            BalloonTextSuffix = If(e.@suffix, "")
        End Sub

        Friend Overrides Function ToXml() As XElement
            Dim e As XElement = MyBase.ToXml()
            e.Add(New XAttribute("prefix", BalloonTextPrefix), New XAttribute("suffix", BalloonTextSuffix))
            Return e
        End Function
    End Class

    ''' <summary>The symbols or balloons of one sheet or block view.</summary>
    Public Class PlacedList(Of T As {Placed, New})
        Inherits ItemList(Of T)

        Private ReadOnly oParent As Object

        Friend Sub New(oView As Object)
            oParent = oView
        End Sub

        Friend Overridable Function Add(oItem As T) As T
            oItem.Parent = oParent
            oItem.Owner = List
            List.Add(oItem)
            Return oItem
        End Function

        ''' <summary>A new object whose position is that of the terminator point.</summary>
        Public Function AddByTerminator(Terminator As Point2d, x As Double, y As Double, z As Double, Flag As Boolean) As T
            Return Add(New T With {.X = Terminator.X, .Y = Terminator.Y})
        End Function
    End Class

    Public Class SurfaceFinishSymbols
        Inherits PlacedList(Of SurfaceFinishSymbol)

        Private iNext As Integer

        Friend Sub New(oView As Object)
            MyBase.New(oView)
        End Sub

        ''' <summary>A symbol without a name gets one that no other symbol of its view has.</summary>
        Friend Overrides Function Add(oSymbol As SurfaceFinishSymbol) As SurfaceFinishSymbol
            Do While oSymbol.Name Is Nothing OrElse List.Exists(Function(o) o.Name = oSymbol.Name)
                iNext += 1
                oSymbol.Name = "SurfaceFinishSymbol" & iNext
            Loop
            Return MyBase.Add(oSymbol)
        End Function
    End Class

    Public Class Balloons
        Inherits PlacedList(Of Balloon)

        Friend Sub New(oView As Object)
            MyBase.New(oView)
        End Sub
    End Class

    Public Class Points2d
        Inherits ItemList(Of Point2d)

        Public Function Add(x As Double, y As Double) As Point2d
            Dim oPoint As New Point2d With {.X = x, .Y = y, .Owner = List}
            List.Add(oPoint)
            Return oPoint
        End Function
    End Class

    Public Class Point2d
        Public Property X As Double
        Public Property Y As Double
        Friend Owner As IList

        Public Sub Delete()
            Owner.Remove(Me)
        End Sub
    End Class

End Namespace
