Imports System.IO

''' <summary>
''' Checks the licence helpers directly: the system code against the hardware readers it is built
''' from, licence rejection, the hex digit sum and conversions, and setting and removing the
''' read-only attribute on a temporary file.
''' </summary>
Public Class SystemTests

    <Fact>
    Public Sub Systemcode_und_Leser_von_dieser_Maschine()
        Dim sFelder() As String = SystemCode().Split(" "c)
        Assert.Equal(Environment.MachineName, sFelder(0))
        ' The second field is the volume serial, parsed as hex, run through Konvertiere with
        ' cAppNum.
        Assert.Equal(Konvertiere(Convert.ToUInt64(LeseVolume("VolumeSerialNumber"), 16), cAppNum), sFelder(1))
        Assert.Equal(Konvertiere(Quersumme(LeseCPU()) * cAppNum, cAppNum), sFelder(5))
        Assert.Matches("^[0-9A-F]+$", LeseCPU())
        Assert.True(CULng(LeseVolume("FreeSpace")) > 0)
        Assert.Equal(Environment.UserDomainName, LeseDomain("DomainName"))
        Assert.NotNull(LeseBios("Manufacturer"))
        Assert.NotNull(LeseDisk("Model"))
    End Sub

    <Fact>
    Public Sub Lizenz_die_nicht_passt_wird_abgelehnt()
        ' iAppNum is shared module state, so this test sets it before any check.
        iAppNum = 23109
        Assert.False(bTesteLizenz("FFFFFF", "1"))
        Assert.Equal("FEHLER", Beantworte(Sub() Assert.False(PrüfeLizenz("0 1 2 3 4"))))
        Assert.Equal("FEHLER", Beantworte(Sub() Assert.False(PrüfeLizenz("0 1 2 3 4 5"))))
    End Sub

    <Fact>
    Public Sub Quersumme_Konvertiere_RechneCode()
        ' Digit sum of hex digits: 1 + F(15) = 16; an empty string gives 0.
        Assert.Equal(16UL, Quersumme("1F"))
        Assert.Equal(0UL, Quersumme(""))
        Assert.Equal("0000000000000061", Konvertiere(1, cAppNum))
        Assert.Equal("00000000000000c2", RechneCode("61", 194))
    End Sub

    <Fact>
    Public Sub Schreibschutz_setzen_und_entfernen()
        Dim sFile As String = Path.GetTempFileName()
        Assert.True(SetWriteProtection(sFile))
        Assert.True(File.GetAttributes(sFile).HasFlag(FileAttributes.ReadOnly))
        Assert.True(RemoveWriteProtection(sFile))
        Assert.False(File.GetAttributes(sFile).HasFlag(FileAttributes.ReadOnly))
        ' A missing file returns False.
        Assert.False(SetWriteProtection(sFile & ".fehlt"))
    End Sub

End Class
