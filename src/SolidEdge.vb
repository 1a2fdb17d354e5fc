Module SolidEdge

    ' Lizenz: von SetzeForm und WH_Lizenz gesetzt, schaltet btnSchreiben frei
    Public bLizenz As Boolean

    ' Verbindung zu Solid Edge und die gemeinsam genutzten Objekte
    Public objApp As SolidEdgeFramework.Application
    Public objSEdoc As SolidEdgeFramework.SolidEdgeDocument
    Public objDftDoc As SolidEdgeDraft.DraftDocument
    Public strSEType As String
    Public objBlock As SolidEdgeDraft.Block
    Public objSFSs As SolidEdgeFrameworkSupport.SurfaceFinishSymbols
    Public objSFS As SolidEdgeFrameworkSupport.SurfaceFinishSymbol
    Public objLayers As SolidEdgeFramework.Layers
    Public objLayer As SolidEdgeFramework.Layer
    Public objPoint As SolidEdgeFrameworkSupport.Point2d
    Public objBalloon As SolidEdgeFrameworkSupport.Balloon

    ''' <summary>
    ''' Connects to the running Solid Edge, or starts it, and reads its active document and
    ''' environment. False when there is no Solid Edge or no document.
    ''' </summary>
    Public Function SolidEdgeTest() As Boolean
        SolidEdgeTest = False
        Try
            Try
                objApp = GetObject(, "SolidEdge.Application")
            Catch
                objApp = CreateObject("SolidEdge.Application")
            End Try
            objSEdoc = objApp.ActiveDocument
            strSEType = LCase(objApp.ActiveEnvironment)
            objDftDoc = TryCast(objSEdoc, SolidEdgeDraft.DraftDocument)
            SolidEdgeTest = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' The major number of the version, "224.00.00.000" gives 224.
    ''' </summary>
    Public Function iGetSolidEdgeVersion() As Integer
        iGetSolidEdgeVersion = CInt(Split(objApp.Version, ".")(0))
    End Function

End Module
