' Lists the surface finish symbols on the working sheets of the active Solid Edge draft in a grid,
' either all of them or grouped into unique entries with counts. It can also write them as a row
' of symbols framed by bracket balloons next to the first symbol of a named block, which holds the
' general surface note. On load it reads an XML settings file, checks for a single running
' instance, restores the window and license state from the registry and checks that the active
' document is a draft, then fills the saved-set and filter lists, the general-symbol fields and
' the grid, in that order. LeseZeichnung fills dtSurfaces through LeseSurfaces, and FiltereZeichen
' derives dtFiltered from it; both tables reach the grid through bsSurfaces. SchreibeOZ rebuilds
' the block view from the text boxes and the grid rows, using the shared position PointX/PointY,
' the spacing DeltaX/DeltaY and the coordinate arrays filled by Range calls.
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Globalization

Public Class SEOberflächen

    Private frmLizenz As WH_Lizenz

    ''' <summary>
    ''' Every failure path shows a message and ends the process with End, which stops at once
    ''' without running the Closing handler. Later steps can therefore assume a loaded XML document,
    ''' a connected draft and a known language. The order matters: bEnglish must be known before
    ''' SetzeForm labels the controls, and SetzeGrid must create the columns before LeseZeichnung
    ''' writes rows into them.
    ''' </summary>
    Private Sub SEOberflächen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim E1 As String
        Dim sMeldung As String

        '' Je nach Kultur entsprechende Datei laden
        frmLizenz = New WH_Lizenz

        ' objXML stays loaded for the whole session; LeseTables, both list handlers and btnSave
        ' query this same document, and btnSave writes it back to sXML.
        objXML = New Xml.XmlDocument
        sXML = Application.StartupPath + "\" + "SESurfaceTabSetUp.xml"
        ' Without the settings file nothing else can run, so a load failure shows the full path
        ' and terminates.
        Try
            objXML.Load(sXML)
        Catch ex As Exception
            MessageBox.Show("Fehler beim Laden der Einstellungsdatei!" + vbNewLine + vbNewLine + sXML, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End Try
        Try
            sNodes = "/SESurfaceTabSetUp/Settings"
            oNode = objXML.SelectSingleNode(sNodes)
            ' Any nonzero lang attribute selects English and 0 selects German; if the node or
            ' attribute cannot be read, the exception text is only shown and startup continues.
            bEnglish = (LeseAttributeInt(oNode, "lang") <> 0)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' Only one of the two tooltip components is active, so each control shows only the text in
        ' the chosen language although SetzeForm registers both sets.
        ttEnglisch.Active = bEnglish
        ttGerman.Active = Not bEnglish
        Dim BuildDate As Date = New Date(2024, 11, 30)

        ' The count includes this process, so more than one means another instance with the same
        ' product name is already running; this one then quits before touching the registry or
        ' Solid Edge.
        If Process.GetProcessesByName(Application.ProductName).Count > 1 Then
            If bEnglish Then
                MessageBox.Show("ATTENTION: macro " + vbNewLine + vbTab + Application.ProductName + vbNewLine +
                                "already is running!" + vbNewLine +
                                "This instance will be closed!", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("ACHTUNG: das Makro " + vbNewLine + vbTab + Application.ProductName + vbNewLine +
                                "läuft bereits!" + vbNewLine +
                                "Diese Instanz wird daher geschlossen!", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            End
        End If

        SetzeForm()

        ' After a successful connection, only a document whose type string is "detail" (a draft)
        ' is accepted; any other document type or a failed connection ends the program.
        If (SolidEdgeTest() = True) Then
            If strSEType <> "detail" Then
                If bEnglish Then
                    E1 = "ATTENTION: current document "

                    MessageBox.Show(E1 + vbNewLine + vbTab + objSEdoc.Name + vbNewLine +
                                    "is no draft document!", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Form wieder schließen
                    End
                Else
                    E1 = "ACHTUNG: aktuelles Dokument" + vbNewLine
                    sMeldung = E1 + objSEdoc.Name + vbNewLine + "ist KEIN Draft Dokument!"

                    MessageBox.Show(sMeldung, "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Form wieder schließen
                    End
                End If

            End If

        Else
            sMeldung = "Fehler bei Verbindung zu Solid Edge"
            MessageBox.Show(sMeldung, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End If

        ' A Solid Edge version number above 224 ends the program after an information message; 224
        ' or lower passes.
        Dim iVersionNumberSE As Integer
        iVersionNumberSE = iGetSolidEdgeVersion()
        ' hier Test auf Version!!!
        If (iVersionNumberSE > 224) Then    ' ist höher als V224
            If bEnglish Then
                MessageBox.Show("Current Solid Edge Version " & iVersionNumberSE & " is newer than this macro is made for." & vbNewLine &
                                "Contact us to recieve a newer version!", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Die verwendete Solid Edge Version " & iVersionNumberSE & " ist höher als für diese Anwendung bestimmt." & vbNewLine &
                                "Wenden sie sich an den Softwarehersteller um eine neuere Version!", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            End
        End If

        ' aktuellen Dateinamen 
        txtDatei.Text = objDftDoc.FullName
        ' Writing into the drawing is enabled only when SetzeForm found a valid license; reading
        ' and listing work either way.
        btnSchreiben.Enabled = bLizenz

        ' settingfile einlesen
        Setting()
        ' Tabellen lesen
        LeseTables()
        ' erstes Symbol in generelle Oberflächendefinition übernehmen
        SetzeOZ()
        ' Spaltenbreiten datagridview anpassen
        SetzeGrid()
        ' The grid columns exist at this point, so the drawing can be read; LeseZeichnung finishes
        ' by grouping the rows and binding the grouped view.
        LeseZeichnung()
    End Sub

    ''' <summary>
    ''' Repeats the document checks from load, then rereads the general symbol and all surface
    ''' symbols. The XML lists and the grid layout are not touched, so the columns SetzeGrid created
    ''' at load are reused. The messages here are German only.
    ''' </summary>
    Private Sub RefreshList()
        Dim E As String

        ' If a non-draft document has become active in Solid Edge in the meantime, the program
        ' ends rather than clearing the list.
        If (SolidEdgeTest() = True) Then
            If strSEType <> "detail" Then
                E = "ACHTUNG: aktuelles Dokument"
                E = E + vbNewLine
                E = E + objSEdoc.Name
                E = E + vbNewLine
                E = E + "ist KEIN Draft Dokument!"

                MessageBox.Show(E, "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                ' Form wieder schließen
                End
            End If

        Else
            E = "Fehler bei Verbindung zu Solid Edge"
            MessageBox.Show(E, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End If

        ' aktuellen Dateinamen 
        txtDatei.Text = objDftDoc.FullName
        ' erstes Symbol in generelle Oberflächendefinition übernehmen
        SetzeOZ()
        LeseZeichnung()

    End Sub

    ''' <summary>
    ''' Restores the window geometry and the license state from the current user's registry. It then
    ''' registers the tooltips for both languages and, for English, relabels the buttons and
    ''' captions.
    ''' </summary>
    Private Sub SetzeForm()
        Me.Text = Application.ProductName + " - " + Application.ProductVersion
        ' The key is opened writable because the Closing handler writes the geometry back through
        ' the same regApp; a missing key is created, so the reads below fall back to their
        ' defaults.
        regApp = Registry.CurrentUser.OpenSubKey("SOFTWARE\CadCam\SESurfTab", True)
        If regApp Is Nothing Then
            regApp = Registry.CurrentUser.CreateSubKey("SOFTWARE\CadCam\SESurfTab")
        End If

        Dim X As Integer = 50
        Dim Y As Integer = 50
        Dim W As Integer = 800
        Dim H As Integer = 1000

        If Not regApp Is Nothing Then

            ' The stored values are the strings written by the Closing handler, and CInt turns
            ' them back into numbers; a negative position is raised to 0, so a stored "-8" opens
            ' at 0.
            X = CInt(regApp.GetValue("Xpos", 50))
            If X < 0 Then X = 0
            Y = CInt(regApp.GetValue("Ypos", 50))
            If Y < 0 Then Y = 0

            ' Width and height are clamped into the form's MinimumSize..MaximumSize range; for
            ' example, a stored width of 300 with a minimum of 600 opens at 600.
            W = CInt(regApp.GetValue("Breite", 800))
            If W < Me.MinimumSize.Width Then W = Me.MinimumSize.Width
            If W > Me.MaximumSize.Width Then W = Me.MaximumSize.Width

            H = CInt(regApp.GetValue("Höhe", 1000))
            If H < Me.MinimumSize.Height Then H = Me.MinimumSize.Height
            If H > Me.MaximumSize.Height Then H = Me.MaximumSize.Height

            Me.Left = X
            Me.Top = Y
            Me.Height = H
            Me.Width = W


            ' iAppNum is set before PrüfeDomain and PrüfeLizenz run.
            iAppNum = 23109
            sLicensecode = CStr(regApp.GetValue("LizenzID", ""))
            ' The domain check comes first, and the stored LizenzID code is checked only if it
            ' fails. If neither passes, the main form is minimised and the license form is shown;
            ' Load then leaves btnSchreiben disabled.
            bLizenz = CBool(PrüfeDomain())

            If bLizenz = False Then
                bLizenz = PrüfeLizenz(sLicensecode)
            End If

            If bLizenz = False Then
                Me.WindowState = FormWindowState.Minimized
                My.Forms.WH_Lizenz.Show()
                My.Forms.WH_Lizenz.Focus()
            Else
                Me.Enabled = True
            End If
        End If
        'tooltips 
        ' german
        ttGerman.SetToolTip(btnSchreiben, "Es werden alle aufgelisteten Oberflächenwerte in den Block für Oberflächen eingetragen!")
        ttGerman.SetToolTip(btnEnde, "Das Makro SEOberflächen wird beendet, aktuelle Position  und Größe in die Registry geschrieben!")
        ttGerman.SetToolTip(txtAlt, "An dieser Stelle können Platzhalternamen für Oberflächen eingegeben werden." + vbNewLine +
                            "Die Verwendung dieser Position als Oberflächenangabe ist nicht mehr genormt!")
        ttGerman.SetToolTip(txtAufmaß, "An dieser Stelle kann ein gewünschter Aufmaßwert in mm eingegeben werden! ")
        ttGerman.SetToolTip(txtOberfläche, "Hier können - mehrzeilig mit Strg+Enter - " + vbNewLine +
                            "die generellen Oberflächenwerte definiert werden!")
        ttGerman.SetToolTip(txtFertigung, "An dieser Stelle kann eine geforderte" & vbNewLine &
                            "Fertigungmethode eingetragen werden!" & vbNewLine &
                            "zBsp. geschliffen, poliert, usw.")

        ttGerman.SetToolTip(rdb1, "Basisoberflächensymbol")
        ttGerman.SetToolTip(rdb2, "Bearbeitet")
        ttGerman.SetToolTip(rdb3, "Keine Materialabtragung")
        ttGerman.SetToolTip(rdb4, "Basis mit Horizontale")
        ttGerman.SetToolTip(rdb5, "Bearbeitet mit Horizontale")
        ttGerman.SetToolTip(rdb6, "Keine Materialabtragung" + vbNewLine +
                            "mit Horizontale")

        ttGerman.SetToolTip(chkDoppel, "Oberflächenwerte nur einmalig anzeigen," + vbNewLine +
                            "oder alle Symbole in der Zeichnung auflisten")

        ttGerman.SetToolTip(dgvSurfaces, "Klicken Sie eine Zeile an und das entsprechende Symbol" + vbNewLine +
                            "wird in der Solid Edge Zeichnung ausgewählt und angezeigt!")

        ttGerman.SetToolTip(lstSurface, "Gespeicherte Oberflächensymbole" + vbNewLine +
                            "Zum einfachen Definieren der gwünschten Generellen Oberfläche!")

        ttGerman.SetToolTip(btnSave, "Speichert die aktuellen Hauptoberflächenwerte" + vbNewLine +
                            "unter einem Namen (wählbar)" + vbNewLine +
                            "in die XML Datei zurück!")
        ttGerman.SetToolTip(btnRefresh, "Aktualisieren und Neueinlesen des aktuellen Draft Dokuments!")

        ' english
        ttEnglisch.SetToolTip(btnSchreiben, "Write all listed surface values into the main surface block!")
        ttEnglisch.SetToolTip(btnEnde, "End macro and save position and size for next usage!")
        ttEnglisch.SetToolTip(txtAlt, "Enter placeholder for surface definitions")
        ttEnglisch.SetToolTip(txtAufmaß, "Enter wanted allowance value! ")
        ttEnglisch.SetToolTip(txtOberfläche, "Use this field - with Strg+Enter - for multi lines" + vbNewLine +
                            "to define the general surface tolerance values!")
        ttEnglisch.SetToolTip(txtFertigung, "Use this field" & vbNewLine &
                            "to define the wanted production method!" & vbNewLine &
                            "example: polished, grinded, etc.")

        ttEnglisch.SetToolTip(rdb1, "Basic")
        ttEnglisch.SetToolTip(rdb2, "Machined")
        ttEnglisch.SetToolTip(rdb3, "No Material Removal")
        ttEnglisch.SetToolTip(rdb4, "Basic With Horizontal")
        ttEnglisch.SetToolTip(rdb5, "Machined With Horizontal")
        ttEnglisch.SetToolTip(rdb6, "No Material Removal" + vbNewLine +
                            "With Horizontal")

        ttEnglisch.SetToolTip(chkDoppel, "Show every symbol only once" + vbNewLine +
                            "or list every occurance of each symbol")

        ttEnglisch.SetToolTip(dgvSurfaces, "Click an item" + vbNewLine +
                            "to select it in Solid Edge!")

        ttEnglisch.SetToolTip(lstSurface, "Syved symbols" + vbNewLine +
                            "for an easy and quick usage of general surface tolerance!")

        ttEnglisch.SetToolTip(btnSave, "Save the general surface tolerane values" + vbNewLine +
                            "with a definable name" + vbNewLine +
                            "into XML!")
        ttEnglisch.SetToolTip(btnRefresh, "Update and Reread of the current Draft documents!")

        ' The lay tooltip lists the codes 1 to 9, the same range txtRichtung_Leave accepts and
        ' SchreibeOZ writes as SurfaceLaySymbol.
        Dim sTooltip As String = Nothing
        sTooltip = "BEARBEITUNGSRICHTUNG" + vbNewLine +
                    "1 = keines" + vbNewLine +
                    "2 = senkrecht" + vbNewLine +
                    "3 = parallel vertikal" + vbNewLine +
                    "4 = parallel horizontal" + vbNewLine +
                    "5 = gekreuzt" + vbNewLine +
                    "6 = kreisförmig" + vbNewLine +
                    "7 = radial" + vbNewLine +
                    "8 = partikular" + vbNewLine +
                    "9 = mehrfach"
        ttGerman.SetToolTip(txtRichtung, sTooltip)
        sTooltip = "SURFACE LAY DIRECTION" + vbNewLine +
                    "1 = None" + vbNewLine +
                    "2 = Perpendicular" + vbNewLine +
                    "3 = Parallel Vertical" + vbNewLine +
                    "4 = Parallel Horizontal" + vbNewLine +
                    "5 = Crossed" + vbNewLine +
                    "6 = Circular" + vbNewLine +
                    "7 = Radial" + vbNewLine +
                    "8 = Particulate" + vbNewLine +
                    "9 = Multi"

        ttEnglisch.SetToolTip(txtRichtung, sTooltip)

        ' Only the English texts are set here; in German the captions keep their existing texts.
        If bEnglish Then
            btnSchreiben.Text = "Write"
            btnEnde.Text = "End"
            btnSave.Text = "Save"
            btnRefresh.Text = "Reread Drawing"
            chkDoppel.Text = "only show once"
            txtGenerell.Text = "General Surface"
            txtArt.Text = "Symbol Type"
        End If

    End Sub

    ''' <summary>
    ''' Fills lstSurface from the names of the Saved/Set nodes and lstFilter from the names of the
    ''' Filters/Filter nodes, skipping nodes without a name attribute. Both lists are cleared first,
    ''' so btnSave can call this again after adding a set without duplicating entries. Each list has
    ''' its own Try, so a failure in one does not stop the other.
    ''' </summary>
    Private Sub LeseTables()
        Dim oList As ListBox
        Dim oNode As Xml.XmlNode

        Try
            sNodes = "/SESurfaceTabSetUp/Saved/Set"
            oNodes = objXML.SelectNodes(sNodes)

            oList = Me.lstSurface
            oList.Items.Clear()

            For Each oNode In objXML.SelectNodes(sNodes)
                If (Not (oNode.Attributes("name") Is Nothing)) Then
                    oList.Items.Add(oNode.Attributes("name").Value)
                End If
            Next oNode
            oList = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

        Try
            sNodes = "/SESurfaceTabSetUp/Filters/Filter"
            oNodes = objXML.SelectNodes(sNodes)

            oList = Me.lstFilter
            oList.Items.Clear()

            For Each oNode In objXML.SelectNodes(sNodes)
                If (Not (oNode.Attributes("name") Is Nothing)) Then
                    oList.Items.Add(oNode.Attributes("name").Value)
                End If
            Next oNode
            oList = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Makes sure the draft contains the block named strSurface, inserting it from strSurface.dft
    ''' in the program folder when the name lookup throws. It then copies the block's first surface
    ''' finish symbol into the type buttons and text boxes. That first symbol is the general surface
    ''' entry SchreibeOZ rewrites later; a block without it, or a missing block file, ends the
    ''' program.
    ''' </summary>
    Private Sub SetzeOZ()
        Dim E As String

        Dim sPath As String = Application.StartupPath + "\" + strSurface + ".dft"
        Try
            objBlock = objDftDoc.Blocks.Item(strSurface)
        Catch exBlock As Exception
            ' block nicht vorhanden 
            ' ist die Datei vorhanden
            If (IO.File.Exists(sPath)) Then
                ' datei vorhanden
                ' block einfügen 
                objBlock = objDftDoc.Blocks.AddBlockByFile(sPath)
            Else
                ' datei nicht vorhanden
                ' abbruch 
                If bEnglish Then
                    E = "block:" + vbNewLine + vbNewLine +
                        sPath + vbNewLine + vbNewLine +
                        "NNOT found!"
                    MessageBox.Show(E, "Error in SESurfaceTab!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    E = "Blockdatei:" + vbNewLine + vbNewLine +
                        sPath + vbNewLine + vbNewLine +
                        "NICHT vorhanden!"
                    MessageBox.Show(E, "Fehler in SESurfaceTab!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                End
            End If
        End Try

        ' Oberflächensymbol einlesen
        Try
            With objBlock
                ' Case Else catches the machined-with-horizontal type and any other value, so
                ' every symbol selects one of the six buttons. Setting Checked fires
                ' rdb_CheckedChanged only when the button was not already checked, so iSurface is
                ' also assigned directly.
                Select Case (.DefaultView.SurfaceFinishSymbols.Item(1).SurfaceFinishSymbol)
                    Case = SolidEdgeFrameworkSupport.DimSurfTextureSymTypeConstants.igDimSurfaceFinishBasic
                        rdb1.Checked = True
                        iSurface = 1
                    Case = SolidEdgeFrameworkSupport.DimSurfTextureSymTypeConstants.igDimSurfaceFinishMachined
                        rdb2.Checked = True
                        iSurface = 2
                    Case = SolidEdgeFrameworkSupport.DimSurfTextureSymTypeConstants.igDimSurfaceFinishNoMaterialRemoval
                        rdb3.Checked = True
                        iSurface = 3
                    Case = SolidEdgeFrameworkSupport.DimSurfTextureSymTypeConstants.igDimSurfaceFinishBasicHz
                        rdb4.Checked = True
                        iSurface = 4
                    Case = SolidEdgeFrameworkSupport.DimSurfTextureSymTypeConstants.igDimSurfaceFinishNoMaterialRemovalHz
                        rdb6.Checked = True
                        iSurface = 6
                    Case Else
                        rdb5.Checked = True
                        iSurface = 5
                End Select
                txtFertigung.Text = .DefaultView.SurfaceFinishSymbols.Item(1).ProductionMethod
                ' Line breaks in Requirements are lone CRs; they become CRLF for the multiline
                ' text box, and SchreibeOZ converts them back.
                txtOberfläche.Text = Replace(.DefaultView.SurfaceFinishSymbols.Item(1).Requirements, vbCr, vbCrLf)
                txtAufmaß.Text = .DefaultView.SurfaceFinishSymbols.Item(1).MachiningAllowance
            End With
        Catch exSurface As Exception
            If bEnglish Then
                E = "Used block:" + vbNewLine + vbNewLine +
                strSurface + vbNewLine + vbNewLine +
                "does not contain a valid surface symbol!"
                MessageBox.Show(E, "Error in SESurfaceTab!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                E = "Verwendeter Block:" + vbNewLine + vbNewLine +
                strSurface + vbNewLine + vbNewLine +
                "enthält kein gültiges Oberflächensymbol!"
                MessageBox.Show(E, "Fehler in SESurfaceTab!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            End
        End Try
    End Sub

    ''' <summary>
    ''' Defines the columns of both tables and binds dtSurfaces to the grid through bsSurfaces. It
    ''' must run only once, because adding the same column name twice throws. Column positions
    ''' matter: NeuesOZ reads cells by index (2 ArtID, 4 Ober, 5 RWert, 7 Aufmaß, 8 Fertigung, 9
    ''' LageID), so inserting or reordering columns here changes what gets written.
    ''' </summary>
    Private Sub SetzeGrid()
        Dim dcS = dtSurfaces.Columns
        dcS.Add("ID")
        dcS.Add("Nr", Type.GetType("System.Int32"))
        dcS.Add("ArtID", Type.GetType("System.Int32"))
        dcS.Add("Art")
        dcS.Add("Ober")
        dcS.Add("RWert")
        ' Wert and Aufmaß are typed Double, so sorting by "Wert DESC" is numeric: 12.5 sorts above
        ' 6.3, whereas a text sort would put "6.3" first.
        dcS.Add("Wert", Type.GetType("System.Double"))
        dcS.Add("Aufmaß", Type.GetType("System.Double"))
        dcS.Add("Fertigung")
        dcS.Add("LageID", Type.GetType("System.Int32"))
        dcS.Add("Lage")
        dcS.Add("Blatt")
        dcS.Add("Anzahl", GetType(System.Int32))
        dcS.Add("SysName")

        Dim dcF = dtFiltered.Columns
        dcF.Add("ID")
        dcF.Add("Nr", Type.GetType("System.Int32"))
        dcF.Add("ArtID", Type.GetType("System.Int32"))
        dcF.Add("Art")
        dcF.Add("Ober")
        dcF.Add("RWert")
        dcF.Add("Wert", Type.GetType("System.Double"))
        dcF.Add("Aufmaß", Type.GetType("System.Double"))
        dcF.Add("Fertigung")
        dcF.Add("LageID", Type.GetType("System.Int32"))
        dcF.Add("Lage")
        dcF.Add("Blatt")
        dcF.Add("Anzahl", GetType(System.Int32))
        dcF.Add("SysName")

        ' setzt surfaces DT als datasource der BS
        With bsSurfaces
            .DataSource = dtSurfaces
        End With

        dgvSurfaces.DataSource = bsSurfaces

        Dim wi1 As Integer = 40
        Dim wi2 As Integer = 60
        Dim wi3 As Integer = 90

        ' The columns from ID through Aufmaß are frozen, so they stay in view when scrolling
        ' sideways. ID, Blatt, Anzahl and SysName start hidden; FiltereZeichen and chkDoppel later
        ' toggle Anzahl and Blatt.
        With Me.dgvSurfaces
            Dim dc As DataGridViewColumn
            ' Id
            dc = .Columns("ID")
            With dc
                .Width = wi1
                .MinimumWidth = wi1
                .Frozen = True
                .Visible = False
            End With
            dc = Nothing

            ' Nummer
            dc = .Columns("Nr")
            With dc
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                .Width = wi1
                .MinimumWidth = wi1
                .Frozen = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            dc = Nothing

            ' Art-ID
            dc = .Columns("ArtID")
            With dc
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                .Width = wi1
                .MinimumWidth = wi1
                .Frozen = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                If bEnglish Then
                    .HeaderText = "Type ID"
                End If
            End With
            dc = Nothing

            ' Art
            dc = .Columns("Art")
            With dc
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                .Width = wi3
                .MinimumWidth = wi3
                .Frozen = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                If bEnglish Then
                    .HeaderText = "Type"
                End If
            End With
            dc = Nothing

            ' Oberflächenwert
            dc = .Columns("Ober")
            With dc
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                .Width = wi2
                .MinimumWidth = wi2
                .Frozen = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                If bEnglish Then
                    .HeaderText = "Surface"
                End If
            End With
            dc = Nothing

            ' rauhigkert
            dc = .Columns("RWert")
            With dc
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                .Width = wi2
                .MinimumWidth = wi2
                .Frozen = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                If bEnglish Then
                    .HeaderText = "Roughness"
                End If
            End With
            dc = Nothing

            ' Wert
            dc = .Columns("Wert")
            With dc
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                .Width = wi2
                .MinimumWidth = wi2
                .Frozen = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' N3 shows three decimals, and NeuesOZ parses this formatted text back with CDbl,
                ' so the format and the current culture decide the number it writes; 0.25 shows as
                ' 0.250 and parses back to 0.25.
                .DefaultCellStyle.Format = "N3"
                .SortMode = DataGridViewColumnSortMode.Automatic
                If bEnglish Then
                    .HeaderText = "Value"
                End If
            End With
            dc = Nothing

            ' Aufmaß
            dc = .Columns("Aufmaß")
            With dc
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                .Width = wi2
                .MinimumWidth = wi2
                .Frozen = True
                .DividerWidth = 2
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .DefaultCellStyle.Format = "N3"
                .SortMode = DataGridViewColumnSortMode.Automatic
                If bEnglish Then
                    .HeaderText = "Allowance"
                End If
            End With
            dc = Nothing

            ' Fertigung
            dc = .Columns("Fertigung")
            With dc
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                .Width = wi2
                .MinimumWidth = wi2
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                If bEnglish Then
                    .HeaderText = "Method"
                End If
            End With
            dc = Nothing

            ' Lage ID 
            dc = .Columns("LageID")
            With dc
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                .Width = wi1
                .MinimumWidth = wi1
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                If bEnglish Then
                    .HeaderText = "Lay ID"
                End If
            End With
            dc = Nothing

            ' Lage 
            dc = .Columns("Lage")
            With dc
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                .Width = wi2
                .MinimumWidth = wi2
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                If bEnglish Then
                    .HeaderText = "Lay"
                End If
            End With
            dc = Nothing

            ' Blatt
            dc = .Columns("Blatt")
            With dc
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .Width = wi2
                .MinimumWidth = wi2
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Visible = False
                If bEnglish Then
                    .HeaderText = "Sheet"
                End If
            End With
            dc = Nothing

            ' Anzahl
            dc = .Columns("Anzahl")
            With dc
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .Width = wi2
                .MinimumWidth = wi2
                .HeaderText = " #  "
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Visible = False
                If bEnglish Then
                    .HeaderText = "Count"
                End If
            End With
            dc = Nothing

            .EnableHeadersVisualStyles = False
            dgvSurfaces.Columns("SysName").Visible = False

        End With

    End Sub

    ''' <summary>
    ''' Builds dtFiltered with one row per distinct ID string, keeping the first occurrence's values
    ''' and counting occurrences in Anzahl, then binds it sorted by Wert descending. For example,
    ''' two identical "Ra 3,2" machined symbols on sheets 1 and 2 plus one "Ra 6,3" give two rows
    ''' with Anzahl 2 and 1, and the first row keeps sheet 1's Blatt and SysName.
    ''' </summary>
    Private Sub FiltereZeichen()
        ' Clone copies the schema without rows, so each call starts from an empty table, and
        ' counts from an earlier read never carry over.
        dtFiltered = dtSurfaces.Clone
        Dim bFound As Boolean
        Dim iRow As Integer
        Dim oArray() As Object

        ' Each source row is compared with every row kept so far; an empty dtSurfaces gives an
        ' empty grid.
        For iR As Integer = 0 To dtSurfaces.Rows.Count - 1
            bFound = False
            For iRF As Integer = 0 To dtFiltered.Rows.Count - 1
                If dtFiltered.Rows(iRF).Item("ID").ToString = dtSurfaces.Rows(iR).Item("ID").ToString Then
                    bFound = True
                    iRow = iRF
                    Exit For
                End If
            Next iRF

            If bFound Then
                dtFiltered.Rows(iRow).Item("Anzahl") = CInt(dtFiltered.Rows(iRow).Item("Anzahl")) + 1
            Else
                oArray = dtSurfaces.Rows(iR).ItemArray
                dtFiltered.Rows.Add(oArray)
                dtFiltered.Rows(dtFiltered.Rows.Count - 1).Item("Anzahl") = 1
            End If
        Next iR

        dgvSurfaces.Columns("Anzahl").Visible = True
        bsSurfaces.DataSource = dtFiltered.DefaultView
        ' The sort is set anew on each call because the data source is replaced each time.
        bsSurfaces.Sort = "Wert DESC"
        dgvSurfaces.DataSource = bsSurfaces

    End Sub

    ''' <summary>
    ''' Clears dtSurfaces, reads the surface symbols of every working-section sheet through the
    ''' shared objSFSs collection, skipping all other section types, then regroups with
    ''' FiltereZeichen. After every reread the grid therefore shows the grouped view.
    ''' </summary>
    Private Sub LeseZeichnung()
        ' surfaces befüllen - zuerst entleeren
        dtSurfaces.Clear()
        ' alle Blätter durchgehen
        For Each oSheet In objDftDoc.Sheets
            ' Cursor ändern
            Cursor.Current = Cursors.WaitCursor
            ' Oberflächensymbole einlesen
            Select Case oSheet.SectionType
                Case SolidEdgeDraft.SheetSectionTypeConstants.igWorkingSection
                    objSFSs = oSheet.SurfaceFinishSymbols
                    LeseSurfaces()
            End Select
        Next oSheet

        ' temp filtern
        FiltereZeichen()

        ' Cursor zurücksetzen 
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Appends one row per symbol in objSFSs. Nr is the row count plus one because the row is added
    ''' only at the end, so the first symbol gets 1; numbering continues across sheets because
    ''' dtSurfaces is cleared only in LeseZeichnung.
    ''' </summary>
    Private Sub LeseSurfaces()
        For Each objSFS In objSFSs
            Dim oRow As DataRow
            Dim oSFS As SolidEdgeFrameworkSupport.SurfaceFinishSymbol

            ' neue row generieren
            oRow = dtSurfaces.NewRow()
            With oRow

                oSFS = objSFS

                ' surface-ID 
                .Item("Nr") = dtSurfaces.Rows.Count + 1

                ' type
                .Item("ArtID") = CInt(oSFS.SurfaceFinishSymbol)
                .Item("Art") = dicSurfaceTyp(CShort(oSFS.SurfaceFinishSymbol))

                ' rauhigkeitswert
                .Item("RWert") = oSFS.RoughnessValue

                ' Textzeile 
                .Item("Ober") = oSFS.Requirements
                ' Wert takes the last space-separated token of the requirement text as the numeric
                ' sort key; a non-numeric last token gives 0.
                .Item("Wert") = Wert(oSFS.Requirements)

                ' Aufmaß
                .Item("Aufmaß") = Wert(oSFS.MachiningAllowance)

                ' USerdefined
                .Item("Fertigung") = oSFS.ProductionMethod

                ' Lage
                .Item("LageID") = CInt(oSFS.SurfaceLaySymbol)
                .Item("Lage") = dicSurfaceLay(CShort(oSFS.SurfaceLaySymbol))

                ' System Name
                .Item("SysName") = oSFS.Name

                ' Blattname 
                .Item("Blatt") = oSFS.Parent.Name

                ' ID erzeugen
                ' für Datagridview filtern nach ID erzeugen
                .Item("ID") = .Item("Art") & "-" & .Item("RWert") & "-" & .Item("Ober") & "-" & .Item("LageID")
                ' row zu datatable hinzufügen
                dtSurfaces.Rows.Add(oRow)
            End With
            oSFS = Nothing
        Next objSFS
    End Sub

    ''' <summary>
    ''' Returns the number in the last space-separated token of sWert, or 0 if there is none.
    ''' </summary>
    Private Function Wert(ByVal sWert As String) As Double
        ' In VB a Nothing string also equals "", so a missing value returns 0 as well.
        If sWert = "" Then
            Wert = 0
            Exit Function
        Else
            Wert = 0

            ' "," becomes "." first. For example, "Ra 3,2" turns into "Ra 3.2", and its last token
            ' "3.2" is parsed with the invariant culture, whatever the system's culture.
            sWert = Replace(sWert, ",", ".")
            ' letzten Wert aus sWert holen
            ' 1. Text nach Leerzeichen teilen
            Dim temp() As String = Split(sWert, " ")
            ' 2. letzte Zahloperation zeigt zu versuchenden Wert
            If Not (temp(UBound(temp)) Is Nothing) Then
                ' Wert versuchen zu holen
                Try
                    ' Only the last token is parsed: "Rz 25 max" ends in "max", and a trailing
                    ' space leaves an empty last token; both throw here and give 0. Because commas
                    ' have already become points, "Ra 1,000" reads as 1.0, not 1000.
                    Wert = Double.Parse(temp(UBound(temp)), NumberStyles.Number, CultureInfo.InvariantCulture)
                Catch exWert As Exception
                    ' Fehler => Wert auf 0 lassen
                    Wert = 0
                End Try
            End If
        End If

    End Function

    Private Sub btnSchreiben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchreiben.Click

        SchreibeOZ()

    End Sub

    ''' <summary>
    ''' Scans the active sheet's layers for an exact name match; SchreibeOZ uses it to decide
    ''' whether strLayer must be created.
    ''' </summary>
    Private Function LayerExists(ByVal strLayer As String) As Boolean
        Dim bExist As Boolean

        bExist = False
        objLayers = objDftDoc.ActiveSheet.Layers

        For Each objLayer In objLayers
            If objLayer.Name = strLayer Then
                bExist = True
                Exit For
            End If
        Next objLayer

        LayerExists = bExist

    End Function

    ''' <summary>
    ''' Rewrites the block's default view: the first symbol takes the general values from the text
    ''' boxes, and the grid rows follow it as a bracketed, comma-separated row of symbols. Every
    ''' object created is put on strLayer.
    ''' </summary>
    Private Sub SchreibeOZ()
        Dim iCount As Integer
        ' schreibt die Symbole die derzeit filtered angezeigt werden
        If Not (LayerExists(strLayer)) Then
            objDftDoc.ActiveSheet.Layers.Add(strLayer)
        End If

        ' Statusbarmeldung
        objApp.StatusBar = "Aktualisiere alle Oberflächenzeichen!"
        ' Screen updating stays off while objects are added and is switched back on at the end,
        ' followed by a view refresh.
        objApp.ScreenUpdating = False

        ' Cursor ändern
        Cursor.Current = Cursors.WaitCursor

        ' Item 1 is the general symbol and is kept; every other symbol and every balloon from an
        ' earlier write is removed, so writing twice replaces the row instead of duplicating it.
        With objBlock.DefaultView

            ' alle bis auf das erste Oberflächensymbol löschen 
            ' von hinten nach vorne löschen 
            iCount = .SurfaceFinishSymbols.Count
            ' Deleting from the highest index down keeps the lower indices valid: with 4 symbols,
            ' items 4, 3 and 2 are deleted and the loop stops at 1.
            While iCount > 1
                .SurfaceFinishSymbols.Item(iCount).Delete()
                iCount -= 1
            End While

            'alle Balloons löschen 
            iCount = .Balloons.Count

            ' Balloons are only ever the brackets and commas this method adds, so all of them go,
            ' down to index 1.
            While iCount > 0
                .Balloons.Item(iCount).Delete()
                iCount -= 1
            End While

            ' alle Laufvariablen auf Anfang setzen
            objSFS0 = .SurfaceFinishSymbols.Item(1)

            With objSFS0
                .CompressSymbolSize = False
                ' This is the reverse of SetzeOZ: the text box's CRLF line breaks go back to the
                ' lone CR used in the drawing.
                .Requirements = Replace(txtOberfläche.Text, vbCrLf, vbCr)
                .MachiningAllowance = txtAufmaß.Text
                .ProductionMethod = txtFertigung.Text
                .SurfaceFinishSymbol = iSurface
                If txtRichtung.Text <> "" Then
                    ' Empty lay text means no lay symbol; txtRichtung_Leave lets through only
                    ' empty text or 1 to 9.
                    .SurfaceLaySymbol = CInt(txtRichtung.Text)
                Else
                    .SurfaceLaySymbol = SolidEdgeFrameworkSupport.DimSurfTextureLaySymTypeConstants.igDimSurfaceFinishLayNone
                End If
                ' Range writes the symbol's two extent corners into CoordinatesX/Y(0) and (1); the
                ' code takes X(1) as the right edge and Y(0) as the baseline for the row that
                ' follows.
                .Range(CoordinatesX(0), CoordinatesY(0), CoordinatesX(1), CoordinatesY(1))

                ' The spacing follows the text height. With a height of 3.5, DeltaX is 3.5 and
                ' DeltaY is 5.25, so the row starts 17.5 to the right of the symbol and the "("
                ' sits 5.25 above the baseline.
                DeltaX = .Style.Height * 1.0
                DeltaY = .Style.Height * 1.5

                .Layer = strLayer

            End With

            ' NeuerText moves PointX past the "(", so 2 DeltaX are subtracted afterwards to pull
            ' the first symbol back toward the bracket.
            PointX = CoordinatesX(1) + DeltaX * 5
            PointY = CoordinatesY(0)
            ' neuer Block 
            If dgvSurfaces.Rows.Count > 0 Then
                ' The opening bracket is drawn only when there are rows, so an empty grid leaves
                ' no empty "()".
                Call NeuerText("(", PointY + DeltaY)
            End If

            PointX = PointX - DeltaX * 2
            ' Row values are read from dgvSurfaces in the order the grid shows them, so its
            ' current sort and filter decide the output order. The loop count is the number of
            ' rows the grid lists.
            For iZ As Integer = 1 To dgvSurfaces.Rows.Count
                ' Surface hinzufügen 
                Call NeuesOZ(iZ - 1)
                ' Each symbol is followed by a comma balloon placed half a DeltaY above the
                ' baseline.
                Call NeuerText(",", PointY + DeltaY * 0.5)
            Next iZ

            If dgvSurfaces.Rows.Count > 0 Then
                ' The last balloon added is the comma after the final symbol; deleting it leaves
                ' "a, b, c" without a trailing comma.
                .Balloons.Item(.Balloons.Count).Delete()
            End If

            ' NeuerText had advanced PointX past the deleted comma plus one DeltaX; stepping back
            ' 3 DeltaX puts the ")" close to the last symbol.
            PointX = PointX - 3 * DeltaX
            If dgvSurfaces.Rows.Count > 0 Then
                Call NeuerText(")", PointY + DeltaY)
            End If
        End With

        ' fenster aktualisieren
        objApp.ScreenUpdating = True
        ' The refresh command redraws the view once, now that screen updating is back on.
        objApp.StartCommand(SolidEdgeFramework.SolidEdgeCommandConstants.seRefreshViewCommand)

        ' Cursor zurücksetzen 
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Creates a balloon at (PointX, yPos) with the colour of the general symbol on strLayer,
    ''' holding sText as prefix or, for the brackets, at double height. The helper point serves only
    ''' as the balloon's terminator and is deleted right after, taken as the last item of Points2d.
    ''' PointX then moves to the balloon's right edge plus one DeltaX.
    ''' </summary>
    Private Sub NeuerText(ByVal sText As String, ByVal yPos As Double)
        ' new point to start balloon
        objPoint = objBlock.DefaultView.Points2d.Add(PointX, yPos)

        ' new balloon terminated with point
        objBalloon = objBlock.DefaultView.Balloons.AddByTerminator(objPoint, 0, 0, 0, True)

        With objBalloon
            .Style.Height = DeltaX
            .Style.DrivenColor = objSFS0.Style.DrivenColor

            ' "(" goes into the prefix and ")" into the suffix, so each bracket sits on the side
            ' facing the enclosed row.
            Select Case sText
                Case "("
                    .Style.Height = 2 * DeltaX
                    .BalloonTextPrefix = "("

                Case ")"
                    .Style.Height = 2 * DeltaX
                    .BalloonTextSuffix = ")"

                Case Else
                    .BalloonTextPrefix = sText
            End Select
            .Style.TextAutoFillBackground = False
            .Layer = strLayer

        End With

        ' delete initial point
        objBlock.DefaultView.Points2d.Item(objBlock.DefaultView.Points2d.Count).Delete()

        ' move current position
        objBalloon.Range(CoordinatesX(1), CoordinatesY(1), CoordinatesX(2), CoordinatesY(2))
        ' The Range call above filled CoordinatesX/Y(1) and (2) with the balloon's extent, while
        ' index 0 still holds the general symbol's corner; X(2) is used as the right edge.
        PointX = CoordinatesX(2) + DeltaX
    End Sub

    ''' <summary>
    ''' Adds a surface finish symbol for the grid row at display index iZ, styled like the general
    ''' symbol but with a blank terminator and no leader. Its fields are filled from the row's
    ''' formatted cells by column index. PointX then moves past the new symbol's right edge by 1.5
    ''' DeltaX.
    ''' </summary>
    Private Sub NeuesOZ(ByVal iZ As Integer)
        ' neuer Punkt der Anfang des SF - TYPS
        objPoint = objBlock.DefaultView.Points2d.Add(PointX, PointY)

        ' neues OZ erzeugen an Anfangspunkt
        objSFS1 = objBlock.DefaultView.SurfaceFinishSymbols.AddByTerminator(objPoint, 0, 0, 0, True)

        With objSFS1
            .Style.Height = objSFS0.Style.Height
            .Style.LineWidth = objSFS0.Style.LineWidth
            .Style.LeaderLineLength = 0.0
            .Style.TerminatorType = SolidEdgeFrameworkSupport.DimTermTypeConstants.igDimStyleTermBlank
            .Style.DrivenColor = objSFS0.Style.DrivenColor

            .CompressSymbolSize = objSFS0.CompressSymbolSize
            ' FormattedValue is the displayed text, so the numeric columns come through their
            ' display format before CInt, CStr or CDbl converts them.
            .SurfaceFinishSymbol = CInt(dgvSurfaces.Item(2, iZ).FormattedValue)
            .RoughnessValue = CStr(dgvSurfaces.Item(5, iZ).FormattedValue)
            .Requirements = CStr(dgvSurfaces.Item(4, iZ).FormattedValue)
            Dim dWert As Double
            ' Only a positive allowance is written. An original allowance such as "0,5 mm" was
            ' stored by LeseSurfaces as 0 (its last token is "mm"), so it is left empty here.
            dWert = CDbl(dgvSurfaces.Item(7, iZ).FormattedValue)
            If dWert > 0 Then
                .MachiningAllowance = CStr(dWert)
            End If
            .ProductionMethod = CStr(dgvSurfaces.Item(8, iZ).FormattedValue)
            .SurfaceLaySymbol = CInt(dgvSurfaces.Item(9, iZ).FormattedValue)

        End With

        ' initial point löschen
        objBlock.DefaultView.Points2d.Item(objBlock.DefaultView.Points2d.Count).Delete()

        ' A symbol with an allowance is shifted 2 DeltaX to the right before its extent is
        ' measured, so the next PointX lies beyond the shifted symbol.
        If objSFS1.MachiningAllowance <> "" Then
            objSFS1.Move(0, 0, DeltaX * 2, 0)
        End If

        ' Same extent pattern as in NeuerText: X(2) becomes the right edge for the next position.
        objSFS1.Range(CoordinatesX(1), CoordinatesY(1), CoordinatesX(2), CoordinatesY(2))

        PointX = CoordinatesX(2) + 1.5 * DeltaX
        objSFS1.Layer = strLayer
    End Sub

    ''' <summary>
    ''' Clears any selection made through grid clicks and stores the geometry as strings that
    ''' SetzeForm reads back at the next start. This runs on btnEnde and on a normal window close,
    ''' but not after an End statement.
    ''' </summary>
    Private Sub SEOberflächen_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        objDftDoc.SelectSet.RemoveAll()
        ' window SIZE and position saven
        regApp.SetValue("Xpos", Me.Left.ToString())
        regApp.SetValue("Ypos", Me.Top.ToString())
        regApp.SetValue("Breite", Me.Width.ToString())
        regApp.SetValue("Höhe", Me.Height.ToString())
    End Sub

    ''' <summary>
    ''' Close raises the Closing handler, which stores the position and size.
    ''' </summary>
    Private Sub btnEnde_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnde.Click
        ' FORMSIZE und POSITION in Registry speichern
        Me.Close()

    End Sub

    ''' <summary>
    ''' One handler serves all six type buttons. CInt(rdb.Tag) requires each Tag to hold a number;
    ''' that number becomes the symbol type SchreibeOZ writes and the typ btnSave stores. Acting
    ''' only when Checked is True ignores the event from the button being unchecked.
    ''' </summary>
    Private Sub rdb_CheckedChanged(sender As Object, e As EventArgs) Handles rdb1.CheckedChanged, rdb2.CheckedChanged,
        rdb3.CheckedChanged, rdb4.CheckedChanged, rdb5.CheckedChanged, rdb6.CheckedChanged
        Dim rdb As RadioButton
        rdb = CType(sender, RadioButton)
        If rdb.Checked = True Then
            iSurface = CInt(rdb.Tag)
        End If
    End Sub

    ''' <summary>
    ''' Header clicks have RowIndex -1 and are ignored. In the grouped view the row holds the first
    ''' occurrence's SysName and Blatt, so that instance is the one selected.
    ''' </summary>
    Private Sub dgvSurfaces_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSurfaces.CellClick
        ' Click in eine Zeile markiert im Dokument das Symbol  und zeigt es an 
        Dim sSymbol As String
        Dim sSheet As String

        If (e.RowIndex >= 0) Then
            ' für markierung 
            sSymbol = CStr(dgvSurfaces.Item("SysName", e.RowIndex).Value)
            sSheet = CStr(dgvSurfaces.Item("Blatt", e.RowIndex).Value)

            objApp.ScreenUpdating = False
            ' The selection is cleared first, so only the clicked symbol ends up selected.
            objDftDoc.SelectSet.RemoveAll()

            'wenn nicht aktuell dann wechseln sonst nichts als markieren
            If objDftDoc.ActiveSheet.Name() <> sSheet Then
                'wechseln auf das Blatt 
                objDftDoc.Sheets.Item(sSheet).Activate()
            End If
            ' dann Symbol in Selset mit Active Sheet
            objSFS1 = objDftDoc.ActiveSheet.SurfaceFinishSymbols.item(sSymbol)
            objDftDoc.SelectSet.Add(objSFS1)

            objApp.ScreenUpdating = True

        End If

    End Sub

    ''' <summary>
    ''' Switches between the grouped and the full listing. Blatt is hidden in the grouped view
    ''' because one row can stand for symbols on several sheets, and Anzahl is meaningful only
    ''' there. The DataSource check skips the event while the grid is not yet bound.
    ''' </summary>
    Private Sub chkDoppel_CheckedChanged(sender As Object, e As EventArgs) Handles chkDoppel.CheckStateChanged
        If dgvSurfaces.DataSource IsNot Nothing Then
            If Me.chkDoppel.Checked Then

                dgvSurfaces.Columns("Anzahl").Visible = True ' sichtbar
                dgvSurfaces.Columns("Blatt").Visible = False ' unsichtbar
                bsSurfaces.DataSource = dtFiltered.DefaultView

            Else
                ' alle aufzählen
                dgvSurfaces.Columns("Anzahl").Visible = False ' unsichtbar
                dgvSurfaces.Columns("Blatt").Visible = True ' sichtbar
                bsSurfaces.DataSource = dtSurfaces.DefaultView
            End If

        End If
    End Sub

    ''' <summary>
    ''' Any data cell shows the same German hint, whatever the language setting.
    ''' </summary>
    Private Sub dgvSurfaces_CellToolTipTextNeeded(sender As Object, e As DataGridViewCellToolTipTextNeededEventArgs) Handles dgvSurfaces.CellToolTipTextNeeded

        If (e.RowIndex >= 0) Then
            e.ToolTipText = "Klicken Sie eine Zeile an und das entsprechende Symbol" + vbNewLine +
                            "wird in der Solid Edge Zeichnung ausgewählt und angezeigt!"
        End If

    End Sub

    ''' <summary>
    ''' XPath 1.0 string literals have no escape character, so the quote type not used in the text
    ''' is chosen; text containing both is split with concat. For example, a'b"c becomes
    ''' concat('a',"'",'b"c').
    ''' </summary>
    Private Function XPathLiteral(ByVal sText As String) As String
        ' Text als XPath-Literal mit passenden Anführungszeichen
        If InStr(sText, "'") = 0 Then
            Return "'" & sText & "'"
        End If
        If InStr(sText, """") = 0 Then
            Return """" & sText & """"
        End If
        Return "concat('" & Replace(sText, "'", "',""'"",'") & "')"
    End Function

    Private Sub lstFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFilter.SelectedIndexChanged
        ' Get new XPath 
        Dim sKey As String

        sKey = CStr(Me.lstFilter.SelectedItem)

        ' XPathLiteral lets filter names containing quotes still match their node.
        sNodes = "/SESurfaceTabSetUp/Filters/Filter" + "[@name=" + XPathLiteral(sKey) + "]"
        oNode = objXML.SelectSingleNode(sNodes)

        If Not (oNode Is Nothing) Then
            ' get data
            strExclude = LeseAttribute(oNode, "value")

            ' The value attribute is used unchanged as a BindingSource filter, so it must be a
            ' DataView filter expression over the column names defined in SetzeGrid, such as
            ' "ArtID <> 3".
            bsSurfaces.Filter = strExclude

        End If
    End Sub

    ''' <summary>
    ''' Loads a saved set into the general-symbol fields. The "/" that btnSave stored for line
    ''' breaks becomes CRLF again, so a "/" typed in the text itself also comes back as a line
    ''' break. A typ outside 1 to 6 leaves the current button unchanged.
    ''' </summary>
    Private Sub lstSurface_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSurface.SelectedIndexChanged
        ' set variables to selected item from list 
        Dim sKey As String
        Dim temp As String

        sKey = CStr(Me.lstSurface.SelectedItem)

        sNodes = "/SESurfaceTabSetUp/Saved/Set" + "[@name=" + XPathLiteral(sKey) + "]"
        oNode = objXML.SelectSingleNode(sNodes)

        If Not (oNode Is Nothing) Then
            ' get data
            txtOberfläche.Text = Replace(LeseAttribute(oNode, "value"), "/", vbCrLf)
            txtAufmaß.Text = LeseAttribute(oNode, "allow")
            txtFertigung.Text = LeseAttribute(oNode, "finish")
            txtRichtung.Text = LeseAttribute(oNode, "lay")
            temp = LeseAttribute(oNode, "typ")
            ' Richtige radiobox setzen 
            Select Case temp
                Case CStr(1)
                    rdb1.Checked = True
                Case CStr(2)
                    rdb2.Checked = True
                Case CStr(3)
                    rdb3.Checked = True
                Case CStr(4)
                    rdb4.Checked = True
                Case CStr(5)
                    rdb5.Checked = True
                Case CStr(6)
                    rdb6.Checked = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Accepts only empty text or 1 to 9. Under On Error Resume Next a failing CInt leaves
    ''' irichtung at 0, so "x" is cleared just like "0" or "12", while "5" is kept.
    ''' </summary>
    Private Sub txtRichtung_Leave(sender As Object, e As EventArgs) Handles txtRichtung.Leave
        If Me.txtRichtung.Text = "" Then
            ' nothing to do
        Else
            Dim temp As String = Me.txtRichtung.Text
            On Error Resume Next
            Dim irichtung As Integer
            irichtung = CInt(temp)
            If irichtung < 1 Then
                Me.txtRichtung.Text = ""
            End If
            If irichtung > 9 Then
                Me.txtRichtung.Text = ""
            End If

        End If
    End Sub

    ''' <summary>
    ''' Proposes a set name from the short type name, the surface text with spaces removed, the
    ''' method and the lay description, and lets the user edit it; an empty answer or Cancel aborts.
    ''' For example, "Ra 3,2" and "Rz 25" on two lines give the value "Ra 3,2/Rz 25" and
    ''' "Ra3,2/Rz25" in the name.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' aktuelle Einstellungen abspeichern 
        Dim sNew As String
        Dim sUser As String
        sNew = Replace(Me.txtOberfläche.Text, vbCrLf, "/")
        sUser = dicSurfaceShort(CShort(iSurface)) + " " + Replace(sNew, " ", "")
        If Me.txtFertigung.Text <> "" Then
            sUser = sUser + " " + Me.txtFertigung.Text
        End If
        If Me.txtRichtung.Text <> "" Then
            ' After validation in txtRichtung_Leave the text holds 1 to 9; its lay description
            ' goes into the name with line breaks replaced by "/".
            sUser = sUser + " " + Replace(dicSurfaceLay(CShort(CInt(Me.txtRichtung.Text))), vbCrLf, "/")
        End If

        sUser = InputBox("Name der Oberflächedefinition?", "Frage beim Speichern einer Oberfläche", sUser, Me.Right, Me.Top)

        If sUser = "" Then
            Exit Sub
        End If

        Dim xNode As Xml.XmlElement
        Dim xWert As Xml.XmlElement

        ' wert selektieren
        xNode = CType(objXML.SelectSingleNode("/SESurfaceTabSetUp/Saved"), Xml.XmlElement)
        ' A set with the same name is reused and its attributes are overwritten; AppendChild on a
        ' node already in the tree moves it to the end, so no duplicate name arises.
        xWert = CType(xNode.SelectSingleNode("Set[@name=" + XPathLiteral(sUser) + "]"), Xml.XmlElement)
        If xWert Is Nothing Then
            xWert = objXML.CreateElement("Set")
        End If
        xWert.SetAttribute("name", sUser)
        xWert.SetAttribute("typ", CStr(iSurface))
        xWert.SetAttribute("value", sNew)
        xWert.SetAttribute("finish", Me.txtFertigung.Text)
        xWert.SetAttribute("lay", Me.txtRichtung.Text)
        xWert.SetAttribute("allow", Me.txtAufmaß.Text)

        xNode.AppendChild(xWert)
        ' The file is saved at once, and LeseTables then rebuilds both lists from the updated
        ' document.
        objXML.Save(sXML)

        LeseTables()

    End Sub

    ''' <summary>
    ''' Rereads the active draft without restarting the program.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        RefreshList()
    End Sub

End Class
