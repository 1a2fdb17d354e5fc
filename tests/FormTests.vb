Imports System.IO
Imports System.Xml.Linq

Public Class FormTests

    <Fact>
    Public Sub Jeder_Wert_einmal_oder_jedes_Symbol()
        Dim frm As SEOberflächen = Starte()
        Auslösen(frm.chkDoppel, "OnClick", EventArgs.Empty)
        Assert.Equal(12, frm.dgvSurfaces.Rows.Count)
        Assert.True(frm.dgvSurfaces.Columns("Blatt").Visible)
        Assert.False(frm.dgvSurfaces.Columns("Anzahl").Visible)
        Auslösen(frm.chkDoppel, "OnClick", EventArgs.Empty)
        Assert.Equal(9, frm.dgvSurfaces.Rows.Count)
        Assert.False(frm.dgvSurfaces.Columns("Blatt").Visible)
    End Sub

    <Fact>
    Public Sub Zeile_wählt_Symbol_auf_seinem_Blatt()
        Dim frm As SEOberflächen = Starte()
        ' The row is found by its Blatt cell rather than by its position, so the test does not
        ' depend on the order in which the grid lists the sheets.
        Dim iZeile As Integer = frm.dgvSurfaces.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Blatt").Value = "Blatt2").Index
        Dim sName As String = frm.dgvSurfaces.Item("SysName", iZeile).Value
        ' The stub's draft document makes its first Sheet element active when it reads the file,
        ' and this assertion relies on that.
        Assert.Equal("Blatt1", objDftDoc.ActiveSheet.Name)
        Auslösen(frm.dgvSurfaces, "OnCellClick", New DataGridViewCellEventArgs(0, iZeile))
        Assert.Equal("Blatt2", objDftDoc.ActiveSheet.Name)
        Assert.Equal(1, objDftDoc.SelectSet.Count)
        ' The stub looks up both the sheet and the symbol by Name and throws a COMException when
        ' none matches, so a wrong SysName fails here instead of comparing unequal.
        Assert.Same(objDftDoc.Sheets.Item("Blatt2").SurfaceFinishSymbols.Item(sName), objDftDoc.SelectSet.Item(1))
        ' A click on the header changes nothing.
        Rufe(frm, "dgvSurfaces_CellClick", frm.dgvSurfaces, New DataGridViewCellEventArgs(0, -1))
        Assert.Equal(1, objDftDoc.SelectSet.Count)
    End Sub

    <Fact>
    Public Sub Filter_aus_den_Einstellungen()
        Dim frm As SEOberflächen = Starte()
        ' Assigning SelectedItem, with no other call, must already refilter the grid.
        frm.lstFilter.SelectedItem = "Nur bearbeitet"
        Assert.Equal(4, frm.dgvSurfaces.Rows.Count)
        Assert.All(frm.dgvSurfaces.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.Equal(2, r.Cells("ArtID").Value))
        ' The 5 rows here are more than the 4 above, so a new filter replaces the previous one
        ' instead of narrowing it.
        frm.lstFilter.SelectedItem = "Wert ab 6,3"
        Assert.Equal(5, frm.dgvSurfaces.Rows.Count)
    End Sub

    <Fact>
    Public Sub Gespeicherte_Oberfläche_und_Symbolart()
        Dim frm As SEOberflächen = Starte()
        ' The text box gets its lines joined with CR LF, while the save test below shows a stored
        ' value joining lines with '/'.
        frm.lstSurface.SelectedItem = "MRR Ra1,6/Rz6,3 geschliffen Crossed"
        Assert.Equal({"Ra 1,6" & vbCrLf & "Rz 6,3", "0,2", "geschliffen", "5"},
                     {frm.txtOberfläche.Text, frm.txtAufmaß.Text, frm.txtFertigung.Text, frm.txtRichtung.Text})
        Assert.True(frm.rdb5.Checked)
        ' iSurface must follow the checked button as soon as it changes, here 5 from rdb5.
        Assert.Equal(5, iSurface)
        ' The button that is unchecked does not change the type.
        frm.rdb3.Checked = True
        Assert.Equal(3, iSurface)
    End Sub

    <Fact>
    Public Sub Bearbeitungsrichtung_1_bis_9()
        Dim frm As SEOberflächen = Starte()
        ' Only a single digit from 1 to 9 may survive leaving the box, while '0', the two digits
        ' of '10' and 'abc' must all clear it to empty.
        For Each sEingabe As String In {"1", "9", "0", "10", "abc"}
            frm.txtRichtung.Text = sEingabe
            Auslösen(frm.txtRichtung, "OnLeave", EventArgs.Empty)
            Assert.Equal(If(sEingabe.Length = 1 AndAlso sEingabe <> "0", sEingabe, ""), frm.txtRichtung.Text)
        Next
    End Sub

    <Fact>
    Public Sub Speichern_unter_Namen()
        Dim frm As SEOberflächen = Starte()
        ' With type 2, the lines 'Ra 3,2' and 'Rz 25', 'geschliffen' and lay 3, the proposed name
        ' becomes 'MRR Ra3,2/Rz25 geschliffen Parallel/Vertical': the spaces inside each line drop
        ' out and the lines join with '/'.
        frm.rdb2.Checked = True
        frm.txtOberfläche.Text = "Ra 3,2" & vbCrLf & "Rz 25"
        frm.txtFertigung.Text = "geschliffen"
        frm.txtRichtung.Text = "3"
        frm.txtAufmaß.Text = ""
        Assert.Equal("Frage beim Speichern einer Oberfläche: MRR Ra3,2/Rz25 geschliffen Parallel/Vertical",
                     Beantworte(AddressOf frm.btnSave.PerformClick))
        ' The same name with both kinds of quote, saved twice, stands once with the last values.
        Dim sName As String = "O'Neil ""Spezial"""
        ' This name holds both ' and ", the case in which XPathLiteral has to build a concat(...)
        ' expression.
        Beantworte(AddressOf frm.btnSave.PerformClick, sName)
        frm.txtAufmaß.Text = "0,5"
        Beantworte(AddressOf frm.btnSave.PerformClick, sName)
        Dim oSets = XDocument.Load(sSetUp).Root.Element("Saved").Elements("Set")
        ' Single proves that the proposed name was stored exactly once; its value keeps the spaces
        ' and joins the lines with '/', and an empty allowance is written as an empty allow
        ' attribute.
        Dim oSet As XElement = oSets.Single(Function(e) e.@name = "MRR Ra3,2/Rz25 geschliffen Parallel/Vertical")
        Assert.Equal({"2", "Ra 3,2/Rz 25", "geschliffen", "3", ""}, {oSet.@typ, oSet.@value, oSet.@finish, oSet.@lay, oSet.@allow})
        Assert.Equal("0,5", oSets.Single(Function(e) e.@name = sName).@allow)
        Assert.Contains(sName, frm.lstSurface.Items.Cast(Of String))
        ' An empty name saves nothing.
        Beantworte(AddressOf frm.btnSave.PerformClick, "")
        ' 5 is the count the saves above already reached, so the empty answer added no Set
        ' element.
        Assert.Equal(5, XDocument.Load(sSetUp).Root.Element("Saved").Elements("Set").Count)
    End Sub

    <Fact>
    Public Sub Schreiben_in_den_Oberflächenblock()
        Dim frm As SEOberflächen = Starte()
        frm.txtOberfläche.Text = "Ra 1,6" & vbCrLf & "Rz 6,3"
        frm.txtRichtung.Text = "4"
        frm.rdb6.Checked = True
        ' With 9 grid rows listed, writing must give the block one general symbol first plus one
        ' symbol per row, 10 in all.
        Auslösen(frm.btnSchreiben, "OnClick", EventArgs.Empty)
        Dim oView As SolidEdgeDraft.View = objBlock.DefaultView
        Assert.Contains(objDftDoc.ActiveSheet.Layers.Cast(Of SolidEdgeFramework.Layer), Function(l) l.Name = "Oberflächenzeichen")
        Assert.Equal(1 + 9, oView.SurfaceFinishSymbols.Count)
        With oView.SurfaceFinishSymbols.Item(1)
            ' The CR LF of the text box must arrive in Requirements as a lone CR, the separator
            ' the stub splits on when it measures a symbol's lines.
            Assert.Equal("Ra 1,6" & vbCr & "Rz 6,3", .Requirements)
            Assert.Equal(6, CInt(.SurfaceFinishSymbol))
            Assert.Equal(4, CInt(.SurfaceLaySymbol))
            Assert.Equal("Oberflächenzeichen", .Layer)
        End With
        Dim oSymbole = Gelistet_geschrieben(frm)
        Dim x1, y1, x2, y2, xVor As Double
        ' Each symbol must start to the right of where the previous one ended, with xVor starting
        ' at 0; in the stub, a symbol whose longest line has 6 characters spans 0.0035 × (2 + 0.6
        ' × 6) = 0.0196 at the default height.
        For Each oSymbol In oSymbole
            oSymbol.Range(x1, y1, x2, y2)
            Assert.True(x1 > xVor)
            xVor = x2
        Next
        ' Any 2D point used during writing must be deleted again afterwards.
        Assert.Equal(0, oView.Points2d.Count)
        ' The refreshed view is the drawing: it holds the new block.
        Dim oBlock As XElement = XDocument.Load(objDftDoc.FullName).Root.Element("Block")
        Assert.Equal(10, oBlock.Elements("SurfaceFinishSymbol").Count)

        ' A drawing without symbols: only the general symbol stays.
        For Each oSheet As SolidEdgeDraft.Sheet In objDftDoc.Sheets
            For Each oSymbol As SolidEdgeFrameworkSupport.SurfaceFinishSymbol In oSheet.SurfaceFinishSymbols
                oSymbol.Delete()
            Next
        Next
        frm.btnRefresh.PerformClick()
        Auslösen(frm.btnSchreiben, "OnClick", EventArgs.Empty)
        ' The block falls from 10 symbols to the general one alone and loses its balloons, so
        ' writing replaces what the block held instead of adding to it.
        Assert.Equal(1, oView.SurfaceFinishSymbols.Count)
        Assert.Equal(0, oView.Balloons.Count)
    End Sub

    <Fact>
    Public Sub Schreibt_was_das_Gitter_listet()
        Dim frm As SEOberflächen = Starte()
        frm.lstFilter.SelectedItem = "Nur bearbeitet"
        Auslösen(frm.btnSchreiben, "OnClick", EventArgs.Empty)
        Assert.Equal(4, Gelistet_geschrieben(frm).Count)
        frm.lstFilter.SelectedItem = "Alle"
        ' The written symbols must follow the grid: 4 under 'Nur bearbeitet', then 12 once 'Alle'
        ' is chosen and chkDoppel is clicked.
        Auslösen(frm.chkDoppel, "OnClick", EventArgs.Empty)
        Auslösen(frm.btnSchreiben, "OnClick", EventArgs.Empty)
        Assert.Equal(12, Gelistet_geschrieben(frm).Count)
    End Sub

    ''' <summary>
    ''' Asserts that the block holds, after the general symbol, the rows the grid lists in its order,
    ''' left to right, with "(" before, "," between and ")" after; returns those symbols.
    ''' </summary>
    Private Function Gelistet_geschrieben(frm As SEOberflächen) As List(Of SolidEdgeFrameworkSupport.SurfaceFinishSymbol)
        Dim oView As SolidEdgeDraft.View = objBlock.DefaultView
        ' Skip(1) leaves out the general symbol, which writing puts first.
        Dim oSymbole = oView.SurfaceFinishSymbols.Cast(Of SolidEdgeFrameworkSupport.SurfaceFinishSymbol).Skip(1).ToList()
        Assert.Equal(Of String)(frm.dgvSurfaces.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Ober").Value)),
                                oSymbole.Select(Function(s) s.Requirements))
        Dim oTexte = oView.Balloons.Cast(Of SolidEdgeFrameworkSupport.Balloon).Select(Function(b) b.BalloonTextPrefix & b.BalloonTextSuffix)
        ' For n listed symbols there must be n + 1 balloons, for 3 symbols '(', ',', ',', ')'; at
        ' least one symbol is needed, since Enumerable.Repeat throws on a negative count.
        Assert.Equal(Of String)({"("}.Concat(Enumerable.Repeat(",", oSymbole.Count - 1)).Concat({")"}), oTexte)
        Return oSymbole
    End Function

    <Fact>
    Public Sub Zeichnung_neu_lesen()
        Dim frm As SEOberflächen = Starte()
        Dim sNeu As String = Öffne("MusterOhneBlock.dft")
        ' After the refresh, the form must show the path of the newly opened file, list its 2 rows
        ' and leave the drawing with exactly one block.
        frm.btnRefresh.PerformClick()
        Assert.Equal(sNeu, frm.txtDatei.Text)
        Assert.Equal(2, frm.dgvSurfaces.Rows.Count)
        Assert.Equal(1, objDftDoc.Blocks.Count)
    End Sub

    <Fact>
    Public Sub Ende_speichert_Fenster_und_hebt_Auswahl_auf()
        Dim frm As SEOberflächen = Starte()
        ' Selecting a row first gives btnEnde a selection to clear.
        Auslösen(frm.dgvSurfaces, "OnCellClick", New DataGridViewCellEventArgs(0, 0))
        frm.Left = 120
        frm.Width = 900
        frm.btnEnde.PerformClick()
        Assert.True(frm.IsDisposed)
        Assert.Equal(0, objDftDoc.SelectSet.Count)
        ' Left and Width must be stored as the values just set, and Top and Height as the form had
        ' them, all as strings.
        Assert.Equal({"120", "900", CStr(frm.Top), CStr(frm.Height)},
                     {regApp.GetValue("Xpos"), regApp.GetValue("Breite"), regApp.GetValue("Ypos"), regApp.GetValue("Höhe")})
    End Sub

    <Fact>
    Public Sub Wert_und_XPathLiteral()
        Dim frm As SEOberflächen = Starte()
        ' 'Ra 3.2' gives 3.2, 'Ra' and an empty text give 0, and 'N8 Rz 25' gives 25, not the 8.
        Assert.Equal({3.2, 0, 0, 25}, {"Ra 3.2", "Ra", "", "N8 Rz 25"}.Select(Function(s) CDbl(Rufe(frm, "Wert", s))))
        ' A culture whose "," groups thousands reads "3,2" as 3.2 too.
        Dim oKultur As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Assert.Equal(3.2, CDbl(Rufe(frm, "Wert", "Ra 3,2")))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = oKultur
        End Try
        ' XPathLiteral quotes with ' when the text has none and with " when the text has a ' only,
        ' and for text holding both it builds concat(...) from the pieces, so a'b"c gives 'a',
        ' "'", 'b"c'.
        Assert.Equal("'Ra 3,2'", Rufe(frm, "XPathLiteral", "Ra 3,2"))
        Assert.Equal("""O'Neil""", Rufe(frm, "XPathLiteral", "O'Neil"))
        Assert.Equal("concat('a',""'"",'b""c')", Rufe(frm, "XPathLiteral", "a'b""c"))
    End Sub

End Class
