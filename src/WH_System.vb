' Provides machine-bound licence checks plus small system, XML and file helpers. SystemCode reads
' the C: volume serial, a network MAC, free space and the CPU id through WMI and the network API.
' It scales each value with Konvertiere and joins them with the computer name and a timestamp into
' six space-separated fields. RechneCode turns one hex field into a licence field by scaling it
' with iAppNum / cAppNum. PrüfeLizenz recomputes the machine values and has bTesteLizenz compare
' them with fields 1 to 4 of a licence code. PrüfeDomain grants access by Windows domain and
' iAppNum instead, so iAppNum must be set before either check runs.
Imports Microsoft.Win32
Imports System
Imports System.Windows.Forms
Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Management
Imports System.Security.Cryptography


Module WH_System

    ' Lizenzierung  -------------------------------------------------------------
    Public Const cAppNum As Integer = 97  ' Zahl Programmkennung
    ''' <summary>
    ''' Set by the program before any check. PrüfeDomain, PrüfeLizenz and bTesteLizenz all read it,
    ''' and bTesteLizenz divides by it.
    ''' </summary>
    Public iAppNum As Integer

    ''' <summary>
    ''' Returns False unless the lowercased user domain is listed. For every entry except the dev_
    ''' ones, iAppNum must also be among the numbers listed for that domain; the dev_ domains pass
    ''' for any iAppNum. With no declared return type, the result is an Object holding a Boolean. On
    ''' any exception a warning is shown and False is returned.
    ''' </summary>
    Public Function PrüfeDomain()

        Dim sInput As String = Nothing
        Dim sDomain As String

        PrüfeDomain = False

        Try
            sInput = Environment.UserDomainName

            ' A substring from 0 over the full length keeps the whole name, so this only
            ' lowercases it. The Case labels must therefore be written in lowercase.
            sDomain = sInput.ToLower.Substring(0, sInput.Length)

            Select Case sDomain
                Case "dev_1", "dev_2", "dev_3", "dev_4", "dev_5", "dev_6"
                    PrüfeDomain = True
                Case "kunde-a"
                    Select Case iAppNum
                        Case 23109, 23110
                            PrüfeDomain = True
                    End Select
                Case "kunde-b"
                    Select Case iAppNum
                        Case 21139, 22109
                            PrüfeDomain = True
                    End Select
                Case "zentrale"
                    Select Case iAppNum
                        Case 22109, 22110
                            PrüfeDomain = True
                    End Select

                Case "kunde-c", "kunde-d"
                    Select Case iAppNum
                        Case 23104, 23109, 23110
                            PrüfeDomain = True
                    End Select
                Case "kunde-e"
                    Select Case iAppNum
                        Case 20104
                            PrüfeDomain = True
                    End Select
                    ' Neue Prüfungen
                Case "kunde-f"
                    Select Case iAppNum
                        Case 23086, 23087, 23089, 23090, 23093, 23104, 23109, 23110, 23139
                            PrüfeDomain = True
                    End Select
                Case "kunde-g"
                    Select Case iAppNum
                        Case 20105, 20109, 20110, 21139
                            PrüfeDomain = True
                    End Select

                Case "kunde-h"
                    Select Case iAppNum
                        Case 20104, 20109, 20110, 21139
                            PrüfeDomain = True
                    End Select
                Case "kunde-i"
                    Select Case iAppNum
                        Case 20104, 20109, 20110, 21106
                            PrüfeDomain = True
                    End Select
                Case "kunde-j"
                    Select Case iAppNum
                        Case 20109, 20110
                            PrüfeDomain = True
                    End Select
                Case "kunde-k"
                    Select Case iAppNum
                        Case 20109, 20110
                            PrüfeDomain = True
                    End Select
                Case "kunde-l"
                    Select Case iAppNum
                        Case 20109, 20110, 21174
                            PrüfeDomain = True
                    End Select
                Case "intranet"
                    Select Case iAppNum
                        Case 23104, 23109, 23110
                            PrüfeDomain = True
                    End Select
                Case "kunde-m"
                    Select Case iAppNum
                        Case 23109, 23110
                            PrüfeDomain = True
                    End Select
            End Select
        Catch exError As Exception
            MessageBox.Show("ACHTUNG: Fehler bei Prüfe Domain", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when all four compared licence fields match values recomputed on this
    ''' machine. Returns False on a malformed code or on any exception.
    ''' </summary>
    Public Function PrüfeLizenz(sLicCode As String) As Boolean
        Dim ergebnis As String
        Dim zustand(5) As String
        Dim statusWert(5) As Boolean
        Dim i As Integer
        Dim irgendKennung As UInt64
        Dim sNummer As String
        Dim sKompress As String
        Dim sAppNum As String
        Dim sPlatte As String
        Dim sCpu As String
        Dim sMAC As String

        PrüfeLizenz = False

        If Left(My.Computer.Name, 3) = "DEV_" Then
            PrüfeLizenz = True
            Exit Function
        End If

        Try
            ' Konvertieren der Systemkennungen basis 16 in Hexadezimal
            sPlatte = Konvertiere(Convert.ToUInt64(LeseVolume("VolumeSerialNumber"), 16), cAppNum)
            sMAC = Konvertiere(Convert.ToUInt64(LeseMAC(), 16), cAppNum)
            sCpu = Konvertiere(Convert.ToUInt64(Quersumme(LeseCPU()) * cAppNum), cAppNum)

            ' iAppNum ist als öffentlicher Wert aus dem Programm verfügbar
            irgendKennung = (iAppNum * CDbl(cAppNum) * CDbl(cAppNum))
            sAppNum = irgendKennung.ToString("x")

            ' Systemnummer prüfen
            Dim sTemp() As String
            ' Splitting on single spaces must give exactly six tokens (UBound 5), matching the six
            ' fields of SystemCode. A doubled space adds an empty token and fails this test.
            ' Fields 0 and 5 are never compared.
            sTemp = Split(sLicCode, " ")
            If UBound(sTemp) <> 5 Then
                MessageBox.Show("Systemnummer entspricht nicht den notwendigen Vorgabewerten!", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If

            ' Systemkennzahlen testen
            statusWert(1) = bTesteLizenz(sTemp(1), sAppNum)
            statusWert(2) = bTesteLizenz(sTemp(2), sPlatte)
            statusWert(3) = bTesteLizenz(sTemp(3), sMAC)
            statusWert(4) = bTesteLizenz(sTemp(4), sCpu)

            ' All four comparisons must hold; a single mismatch gives False.
            PrüfeLizenz = (statusWert(1) And statusWert(2) And statusWert(3) And statusWert(4))

        Catch exError As Exception
            MessageBox.Show("ACHTUNG: Fehler bei Prüfe Lizenz", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Function

    ''' <summary>
    ''' The licence value is divided by iAppNum and the machine value by cAppNum. Each "/" yields a
    ''' Double that is rounded to a whole number when stored as UInt64, and the test passes only
    ''' when both quotients are equal. Example: with machine value 970 and iAppNum 2, RechneCode
    ''' yields 970 * 2 / 97 = 20. Then 20 / 2 = 10 and 970 / 97 = 10, so the values match.
    ''' </summary>
    Public Function bTesteLizenz(sCode As String, sSystem As String) As Boolean
        Dim irgendKennung As UInt64
        Dim systemKennung As UInt64

        bTesteLizenz = False

        ' kompremierete Kennung
        irgendKennung = Convert.ToUInt64(sCode, 16) / iAppNum

        systemKennung = Convert.ToUInt64(sSystem, 16) / cAppNum

        ' If the licence quotient is below the machine quotient, the UInt64 subtraction raises
        ' OverflowException. The caller's Catch then returns False.
        If Math.Abs(CInt(irgendKennung - systemKennung)) < 1 Then
            bTesteLizenz = True
        End If

    End Function

    ''' <summary>
    ''' Field order is computer name, volume serial, timestamp, MAC, free space and CPU digit sum,
    ''' each value except the name scaled by Konvertiere. On error a warning is shown and the empty
    ''' string set at the start of the Try is returned.
    ''' </summary>
    Public Function SystemCode() As String

        Dim sPlatte As String
        Dim sZeit As String
        Dim sCpu As String
        Dim sMAC As String
        Dim sFrei As String
        Dim sNameSystem As String

        sNameSystem = My.Computer.Name

        Try
            SystemCode = ""

            ' Konvertieren der Systemkennungen basis 16 in Hexadezimal
            sPlatte = LeseVolume("VolumeSerialNumber")
            sPlatte = Konvertiere(Convert.ToUInt64(sPlatte, 16), cAppNum)

            ' Konvertiere aktuelles Datum-Uhrzeit als eindeutige Kennung
            sZeit = Format(Date.Now, "yyyyMMddHHmmss")  ' Aktueller Zeitpunkt --> Nur Zahlen
            ' The timestamp digits are parsed as decimal, not hex, so each call yields a different
            ' code.
            sZeit = Konvertiere(Convert.ToUInt64(sZeit), cAppNum)

            sMAC = LeseMAC()
            sMAC = Konvertiere(Convert.ToUInt64(sMAC, 16), cAppNum)

            sFrei = LeseVolume("FreeSpace")
            ' Free space is also parsed as decimal, unlike the hex serial and MAC.
            sFrei = Konvertiere(Convert.ToUInt64(sFrei), cAppNum)

            sCpu = LeseCPU()
            ' Quersumme is multiplied by cAppNum here and again inside Konvertiere, so the digit
            ' sum is scaled by cAppNum squared.
            sCpu = Konvertiere(Quersumme(sCpu) * cAppNum, cAppNum)

            SystemCode = sNameSystem & " " & sPlatte & " " & sZeit & " " & sMAC & " " & sFrei & " " & sCpu

        Catch exError As Exception
            MessageBox.Show("ACHTUNG: Fehler bei Ermittlung SysID Lizenz", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Function

    ''' <summary>
    ''' The parameter iAppNum hides the module field here. For bTesteLizenz to accept the result,
    ''' the value passed must equal the module's iAppNum. The result is the hex code times iAppNum /
    ''' cAppNum, as 16 hex digits.
    ''' </summary>
    Public Function RechneCode(sCode As String, iAppNum As UInt16) As String
        Dim sTemp As String
        Dim irgendKennung As UInt64

        sTemp = ""

        irgendKennung = Convert.ToUInt64(sCode, 16)
        sTemp = Konvertiere(irgendKennung, iAppNum / cAppNum)

        RechneCode = sTemp

    End Function

    ''' <summary>
    ''' Multiplies in Double, rounds the result back into UInt64, and writes it as 16 lowercase hex
    ''' digits with leading zeros. For example, 10 times 3 gives 30, written as 000000000000001e. A
    ''' product above the UInt64 range raises OverflowException.
    ''' </summary>
    Public Function Konvertiere(lInput As UInt64, dAppnum As Double) As String
        Dim KennungHex As String

        KennungHex = ""

        lInput = lInput * dAppnum
        KennungHex = lInput.ToString("x16")

        Konvertiere = KennungHex

    End Function

    ''' <summary>
    ''' Adds the hex value of each character, so "1A" gives 1 + 10 = 11. An empty string gives 0,
    ''' and any non-hex character raises FormatException.
    ''' </summary>
    Public Function Quersumme(sInput As String) As UInt64
        Dim lLen As Integer
        Dim i As Integer
        Dim sStelle As String

        Quersumme = 0

        lLen = Len(sInput)

        For i = 0 To lLen - 1
            sStelle = sInput.Substring(i, 1)
            Quersumme = Quersumme + Convert.ToUInt64(sStelle, 16)
        Next

    End Function

    ''' <summary>
    ''' The value of the named attribute. A missing node or attribute raises.
    ''' </summary>
    Public Function LeseAttribute(oNode As Xml.XmlNode, sName As String) As String
        LeseAttribute = oNode.Attributes(sName).Value
    End Function

    ''' <summary>
    ''' CInt raises when the attribute text is not numeric.
    ''' </summary>
    Public Function LeseAttributeInt(oNode As Xml.XmlNode, sName As String) As Integer
        LeseAttributeInt = CInt(LeseAttribute(oNode, sName))
    End Function

    ''' <summary>
    ''' Reads the named property from the item at index 0 of the Win32_NTDomain results and trims
    ''' it. There is no Try, so errors reach the caller.
    ''' </summary>
    Public Function LeseDomain(sWas As String) As String
        ' Hilfsvariable für Objekt
        Dim oQuery As SelectQuery
        Dim oSearch As ManagementObjectSearcher
        Dim oData As ManagementObject

        oQuery = New SelectQuery("win32_NTDomain")
        oSearch = New ManagementObjectSearcher(oQuery)

        LeseDomain = ""

        LeseDomain = Trim(oSearch.Get()(0)(sWas))

    End Function

    ''' <summary>
    ''' Uses the same pattern for ProcessorID of Win32_Processor. Both licence routines pass this
    ''' value into Quersumme, so it must consist of hex digits.
    ''' </summary>
    Public Function LeseCPU() As String
        ' Hilfsvariable für Objekt
        Dim oQuery As SelectQuery
        Dim oSearch As ManagementObjectSearcher
        Dim oData As ManagementObject

        oQuery = New SelectQuery("win32_Processor")
        oSearch = New ManagementObjectSearcher(oQuery)

        LeseCPU = ""

        LeseCPU = Trim(oSearch.Get()(0)("ProcessorID"))

    End Function

    ''' <summary>
    ''' Queries Win32_BIOS in the root\CIMV2 namespace and returns the trimmed property of the item
    ''' at index 0.
    ''' </summary>
    Public Function LeseBios(sWas As String) As String
        Dim oBiosOS As ManagementObjectSearcher : oBiosOS = New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_BIOS")

        LeseBios = ""

        LeseBios = Trim(oBiosOS.Get()(0)(sWas))

    End Function

    ''' <summary>
    ''' Scans Win32_LogicalDisk for the instance named C: and returns its trimmed property. Returns
    ''' the empty string when no such drive exists or after the warning on error.
    ''' </summary>
    Public Function LeseVolume(sWas As String) As String
        ' Hilfsvariable für Objekt
        Dim oQuery As SelectQuery
        Dim oSearch As ManagementObjectSearcher
        Dim oData As ManagementObject

        oQuery = New SelectQuery("win32_LogicalDisk")
        oSearch = New ManagementObjectSearcher(oQuery)

        LeseVolume = ""

        Try
            For Each oData In oSearch.Get()
                If oData("Name") = "C:" Then
                    LeseVolume = Trim(oData(sWas))
                    Exit For
                End If
            Next
        Catch exError As Exception
            MessageBox.Show("ACHTUNG: Fehler bei Ermittlung LeseVolume", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Function

    Public Function LeseMAC() As String

        Dim netInterface As NetworkInterface
        Dim lPos As Long

        lPos = 0

        ' This fallback is returned when no interface passes the filter below.
        LeseMAC = "00aa00bb00cc"

        For Each netInterface In NetworkInterface.GetAllNetworkInterfaces
            ' Takes the first interface, in the order GetAllNetworkInterfaces returns them, that
            ' is neither loopback nor tunnel. PhysicalAddress.ToString gives its hex digits
            ' without separators.
            If netInterface.NetworkInterfaceType <> NetworkInterfaceType.Loopback _
                        AndAlso _
                        netInterface.NetworkInterfaceType <> NetworkInterfaceType.Tunnel _
            Then
                LeseMAC = Trim(netInterface.GetPhysicalAddress().ToString())

                Exit For

            End If

            netInterface = Nothing
        Next

    End Function

    ''' <summary>
    ''' Returns the trimmed property of the first Win32_DiskDrive instance, or the empty string when
    ''' none is found.
    ''' </summary>
    Public Function LeseDisk(sWas As String) As String
        ' Hilfsvariable für Objekt
        Dim oQuery As SelectQuery
        Dim oSearch As ManagementObjectSearcher
        Dim oData As ManagementObject

        oQuery = New SelectQuery("win32_DiskDrive")
        oSearch = New ManagementObjectSearcher(oQuery)

        LeseDisk = ""

        For Each oData In oSearch.Get()
            LeseDisk = Trim(oData.GetPropertyValue(sWas))
            Exit For
        Next

    End Function

    ''' <summary>
    ''' Xor toggles the flag, so it is applied only after the test shows ReadOnly is set. Returns
    ''' False when the file is missing or the attribute write raises. Returns True otherwise,
    ''' including when the file was already writable.
    ''' </summary>
    Public Function RemoveWriteProtection(sFile As String) As Boolean

        Dim fInfo As FileInfo

        RemoveWriteProtection = True

        If Not IO.File.Exists(sFile) Then RemoveWriteProtection = False : Exit Function
        fInfo = New FileInfo(sFile)

        Try
            If (fInfo.Attributes And FileAttributes.ReadOnly) <> 0 Then
                fInfo.Attributes = fInfo.Attributes Xor FileAttributes.ReadOnly
            End If
        Catch
            RemoveWriteProtection = False
        End Try

        fInfo = Nothing

    End Function

    ''' <summary>
    ''' Mirrors RemoveWriteProtection: Xor sets ReadOnly only when the flag is clear. Returns False
    ''' for a missing file or a failed write, and True otherwise.
    ''' </summary>
    Public Function SetWriteProtection(sFile As String) As Boolean

        Dim fInfo As FileInfo

        SetWriteProtection = True

        If Not IO.File.Exists(sFile) Then SetWriteProtection = False : Exit Function
        fInfo = New FileInfo(sFile)

        Try
            If (fInfo.Attributes And FileAttributes.ReadOnly) = 0 Then
                fInfo.Attributes = fInfo.Attributes Xor FileAttributes.ReadOnly
            End If
        Catch
            SetWriteProtection = False
        End Try

        fInfo = Nothing

    End Function

End Module
