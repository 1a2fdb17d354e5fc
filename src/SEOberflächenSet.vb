' Holds the shared state of the surface-symbol tool in one module and fills its lookup tables.
' Setting loads three Short-keyed dictionaries for symbol type, lay and short code, then reads the
' symbol name and layer from the Settings node of objXML. objXML must therefore be loaded before
' Setting runs. The other public fields, such as the data tables, binding source, finish symbols,
' sheet and coordinate arrays, are shared with the rest of the program and are not touched here.
Imports Microsoft.Win32
Imports System
Imports System.Data
Imports System.Windows.Forms
Imports System.Net.NetworkInformation
Imports System.Management
Imports System.Security.Cryptography
Imports System.Xml
Imports System.Array
Imports SolidEdgeFrameworkSupport
Imports System.Collections.Generic

Module SEOberflächenSet

    ' Programm
    Public Const sAppReg As String = "SOFTWARE\CadCam\SESurfTab"
    ''' <summary>
    ''' Evaluated once when the module initialises, by joining the product name and version with " -
    ''' ".
    ''' </summary>
    Public sFormTitel As String = Application.ProductName & " - " & Application.ProductVersion
    Public regApp As RegistryKey


    Public sLicensecode As String
    Public dtSurfaces As New DataTable
    Public dtFiltered As New DataTable
    Public bsSurfaces As New BindingSource

    Public dicSurfaceTyp As New Dictionary(Of Short, String)
    Public dicSurfaceLay As New Dictionary(Of Short, String)
    Public dicSurfaceShort As New Dictionary(Of Short, String)

    Public objXML As XmlDocument
    Public oNodes As XmlNodeList
    Public oNode As XmlNode
    Public sNodes As String
    Public sXML As String

    Public objSFS0 As SurfaceFinishSymbol = Nothing
    Public objSFS1 As SurfaceFinishSymbol = Nothing
    Public oSheet As SolidEdgeDraft.Sheet

    ''' <summary>
    ''' A declared bound of 2 gives three elements, indexes 0 to 2, in each of these arrays.
    ''' </summary>
    Public CoordinatesX(2) As Double
    Public CoordinatesY(2) As Double
    Public CoordinatesZ(2) As Double
    Public DeltaX As Double
    Public DeltaY As Double
    Public PointX As Double
    Public PointY As Double
    ''' <summary>
    ''' These defaults stay in effect when Setting cannot read the Settings node.
    ''' </summary>
    Public strLayer As String = "Oberflächenzeichen"
    Public strSurface As String = "Oberflächenzeichen"
    Public strExclude As String
    Public bEnglish As Boolean
    Public iSurface As Integer = 5

    ''' <summary>
    ''' Dictionary.Add raises ArgumentException on a repeated key, and these calls sit outside the
    ''' Try. A second call to Setting therefore fails at the first Add unless the dictionaries are
    ''' cleared first.
    ''' </summary>
    Public Sub Setting()

        ' Surface Typ
        dicSurfaceTyp.Add(1, "Basis")
        dicSurfaceTyp.Add(2, "Machined")
        dicSurfaceTyp.Add(3, "No Material Removal")

        ' Chr(13) & Chr(10) is a CR LF pair, so these entries display as two-line labels.
        dicSurfaceTyp.Add(4, "Basic" & Chr(13) & Chr(10) & "With Horizontal")
        dicSurfaceTyp.Add(5, "Machined" & Chr(13) & Chr(10) & "With Horizontal")
        dicSurfaceTyp.Add(6, "No Material Removal" & Chr(13) & Chr(10) & "With Horizontal")

        dicSurfaceTyp.Add(7, "1 Triangle")
        dicSurfaceTyp.Add(8, "2 Triangle")
        dicSurfaceTyp.Add(9, "3 Triangle")
        dicSurfaceTyp.Add(10, "4 Triangle")
        dicSurfaceTyp.Add(11, "2 Machined")
        dicSurfaceTyp.Add(12, "3 Machined")
        dicSurfaceTyp.Add(13, "4 Machined")

        dicSurfaceTyp.Add(14, "2 Machined" & Chr(13) & Chr(10) & "With Horizontal")
        dicSurfaceTyp.Add(15, "3 Machined" & Chr(13) & Chr(10) & "With Horizontal")
        dicSurfaceTyp.Add(16, "4 Machined" & Chr(13) & Chr(10) & "With Horizontal")

        dicSurfaceTyp.Add(17, "No Working" & Chr(13) & Chr(10) & "Surface")

        ' Short Typen
        dicSurfaceShort.Add(1, "APA")
        ' Only keys 1 to 6 have short codes, and keys 4 to 6 repeat the codes of 1 to 3. A lookup
        ' of keys 7 to 17 finds no entry.
        dicSurfaceShort.Add(2, "MRR")
        dicSurfaceShort.Add(3, "NMR")

        dicSurfaceShort.Add(4, "APA")
        dicSurfaceShort.Add(5, "MRR")
        dicSurfaceShort.Add(6, "NMR")

        ' Surface Lay
        dicSurfaceLay.Add(1, "None")
        dicSurfaceLay.Add(2, "Perpendicular")
        dicSurfaceLay.Add(3, "Parallel" & Chr(13) & Chr(10) & "Vertical")
        dicSurfaceLay.Add(4, "Parallel" & Chr(13) & Chr(10) & "Horizontal")
        dicSurfaceLay.Add(5, "Crossed")
        dicSurfaceLay.Add(6, "Circular")
        dicSurfaceLay.Add(7, "Radial")
        dicSurfaceLay.Add(8, "Particulate")
        dicSurfaceLay.Add(9, "Multi")


        ' If objXML is Nothing, or the node or an attribute is missing, the exception text is
        ' shown and the fields keep their values. Name is read before layer, so a missing layer
        ' attribute leaves strSurface updated and strLayer at its default.
        Try
            sNodes = "/SESurfaceTabSetUp/Settings"
            oNode = objXML.SelectSingleNode(sNodes)

            strSurface = LeseAttribute(oNode, "name")
            strLayer = LeseAttribute(oNode, "layer")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Module
