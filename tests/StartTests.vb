
''' <summary>
''' Starts the program through Starte with window geometry in the registry, English settings or a
''' drawing lacking the symbol block, and checks the main form, its grid and the shared tables the
''' start filled. The licence test then drives the licence window that the empty registry opens,
''' from failed registrations to test mode, where writing stays locked.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_liest_Einstellungen_Fenster_und_Zeichnung()
        ' The array is read as name/value pairs, so Starte writes four registry values before the
        ' form is shown.
        Dim frm As SEOberflächen = Starte(sGeometry:={"Xpos", -20, "Ypos", 30, "Breite", 5000, "Höhe", 100})
        With frm
            Assert.Equal(objDftDoc.FullName, .txtDatei.Text)
            Assert.EndsWith(".dft", .txtDatei.Text)
            ' Traced: x -20 is expected to end at 0 and y 30 to stay, width 5000 to be cut to
            ' MaximumSize.Width and height 100 raised to MinimumSize.Height.
            Assert.Equal({0, 30, .MaximumSize.Width, .MinimumSize.Height}, {.Left, .Top, .Width, .Height})
            Assert.Equal("Speichern", .btnSave.Text)
            Assert.True(.ttGerman.Active)
            Assert.Equal(3, .lstSurface.Items.Count)
            Assert.Equal({"Alle", "Wert ab 6,3", "Nur bearbeitet"}, .lstFilter.Items.Cast(Of String))
            ' Fields and type button from the block's first symbol.
            Assert.Equal("Ra 6,3", .txtOberfläche.Text)
            Assert.True(.rdb2.Checked)
            Assert.Equal(2, iSurface)
            ' Twelve symbols on two working sheets grouped into nine rows, highest value first;
            ' the background sheet's symbol is not read.
            Assert.Equal(12, dtSurfaces.Rows.Count)
            Assert.Equal(9, .dgvSurfaces.Rows.Count)
            Dim oWerte As Double() = .dgvSurfaces.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDbl(r.Cells("Wert").Value)).ToArray()
            Assert.Equal(oWerte.OrderByDescending(Function(d) d), oWerte)
            Assert.Equal(25.0, oWerte(0))
            ' Single fails if the grouping produced zero or several rows for this value; Anzahl 3
            ' means three symbols share it.
            Dim oZeile As DataGridViewRow = .dgvSurfaces.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("Ober").Value = "Ra 3,2")
            Assert.Equal(3, oZeile.Cells("Anzahl").Value)
            Assert.DoesNotContain(dtSurfaces.Rows.Cast(Of DataRow), Function(r) r("Ober") = "Ra 50")
            ' Two lines of requirements: the last number counts.
            Assert.Equal(4.0, dtSurfaces.Select("Ober = 'Ra 0,8" & vbCr & "Rz 4'")(0)("Wert"))
        End With
    End Sub

    <Fact>
    Public Sub Englisch_und_Block_aus_Datei()
        Dim frm As SEOberflächen = Starte("MusterOhneBlock.dft", iLang:=1)
        Assert.Equal("Save", frm.btnSave.Text)
        Assert.Equal("Type ID", frm.dgvSurfaces.Columns("ArtID").HeaderText)
        Assert.True(frm.ttEnglisch.Active)
        ' The drawing lacked the block: it was inserted from Oberflächenzeichen.dft.
        Assert.Equal(1, objDftDoc.Blocks.Item("Oberflächenzeichen").DefaultView.SurfaceFinishSymbols.Count)
        Assert.Equal("Ra 6,3", frm.txtOberfläche.Text)
        Assert.Equal(2, frm.dgvSurfaces.Rows.Count)
    End Sub

    <Fact>
    Public Sub Lizenzfenster_Registrieren_und_Test()
        Dim frm As SEOberflächen = Starte()
        Dim frmLizenz As WH_Lizenz = SESurfaceTab.My.MyProject.Forms.WH_Lizenz
        ' Starte emptied the registry key, so the start showed exactly one dialog, titled FEHLER,
        ' without a text box.
        Assert.Equal("FEHLER", sStartMeldung)
        Assert.False(bLizenz)
        Assert.False(frm.btnSchreiben.Enabled)
        Assert.True(frmLizenz.Visible)
        ' The system code is the machine name followed by five 16-digit lowercase hex fields.
        Dim sFelder() As String = frmLizenz.txtSysID.Text.Split(" "c)
        Assert.Equal(6, sFelder.Length)
        Assert.Equal(Environment.MachineName, sFelder(0))
        Assert.All(sFelder.Skip(1), Sub(s) Assert.Matches("^[0-9a-f]{16}$", s))

        frmLizenz.txtLizenz.Text = ""
        Assert.Equal("FEHLER", Beantworte(AddressOf frmLizenz.btnRegistrieren.PerformClick))
        frmLizenz.txtLizenz.Text = "a b c d e f"
        ' Six fields bring several dialogs, the last titled Fehler without a text box; the flag
        ' stays False and LizenzID is not written.
        Assert.EndsWith("|Fehler", Beantworte(AddressOf frmLizenz.btnRegistrieren.PerformClick))
        Assert.False(bLizenz)
        Assert.Null(regApp.GetValue("LizenzID"))

        frmLizenz.btnTest.PerformClick()
        Assert.StartsWith("TESTVERSION - ", frm.Text)
        Assert.False(frmLizenz.Visible)
        Assert.False(frm.btnSchreiben.Enabled)
    End Sub

End Class
