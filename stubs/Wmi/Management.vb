' Stand-in for Windows' WMI (System.Management), which Mono does not implement. It answers the
' classes that the program queries from this machine: /proc/cpuinfo, the root file system,
' /etc/machine-id, /sys and the framework's own user domain. A value it cannot read is Nothing,
' as a missing WMI value is.
Imports System.Collections
Imports System.Collections.Generic
Imports System.IO
Imports System.Text.RegularExpressions

Namespace System.Management

    Public Class SelectQuery
        Public ReadOnly Property ClassName As String

        Public Sub New(className As String)
            Me.ClassName = className
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly sClass As String

        Public Sub New(query As SelectQuery)
            sClass = query.ClassName
        End Sub

        ''' <summary>The query names its class after FROM, as in "SELECT * FROM Win32_BIOS".</summary>
        Public Sub New(scope As String, queryString As String)
            ' The scope is ignored here, and so is any WHERE clause: Get returns every object of
            ' the class, whereas WMI would filter them.
            sClass = Regex.Match(queryString, "\bFROM\s+(\w+)", RegexOptions.IgnoreCase).Groups(1).Value
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim oFound As New ManagementObjectCollection
            ' A class not listed here gives an empty collection, whereas WMI throws for a class it
            ' does not know.
            Select Case sClass.ToLower()
                Case "win32_processor"
                    oFound.Add("ProcessorId", ProcessorId())
                Case "win32_logicaldisk"
                    Dim oRoot As New DriveInfo("/")
                    Dim sId As String = ReadFile("/etc/machine-id")
                    ' FreeSpace here, and Size below, come back as strings, whereas WMI gives both
                    ' as UInt64 numbers.
                    oFound.Add("Name", "C:", "FreeSpace", oRoot.TotalFreeSpace.ToString(),
                               "VolumeSerialNumber", If(sId Is Nothing, Nothing, sId.Substring(0, 8).ToUpper()))
                Case "win32_ntdomain"
                    oFound.Add("DomainName", Environment.UserDomainName)
                Case "win32_bios"
                    Const sDmi As String = "/sys/class/dmi/id/"
                    oFound.Add("Manufacturer", ReadFile(sDmi & "bios_vendor"), "SMBIOSBIOSVersion", ReadFile(sDmi & "bios_version"),
                               "ReleaseDate", ReadFile(sDmi & "bios_date"), "SerialNumber", ReadFile(sDmi & "product_serial"))
                Case "win32_diskdrive"
                    For Each sDisk As String In Directory.GetDirectories("/sys/block")
                        If Directory.Exists(sDisk & "/device") Then
                            Dim sSectors As String = ReadFile(sDisk & "/size")
                            oFound.Add("Name", Path.GetFileName(sDisk), "Model", ReadFile(sDisk & "/device/model"),
                                       "SerialNumber", ReadFile(sDisk & "/device/serial"),
                                       "Size", If(sSectors Is Nothing, Nothing, (CULng(sSectors) * 512UL).ToString()))
                        End If
                    Next
            End Select
            Return oFound
        End Function

        Private Shared Function ReadFile(sFile As String) As String
            Try
                Return File.ReadAllText(sFile).Trim()
            Catch
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' The processor's signature as CPUID gives it (stepping, model, family with their
        ''' extended parts), in hex, from the first processor in /proc/cpuinfo.
        ''' </summary>
        Private Shared Function ProcessorId() As String
            Dim sInfo As String = If(ReadFile("/proc/cpuinfo"), "")
            Dim fField = Function(sName As String) CInt("0" & Regex.Match(sInfo, "^" & sName & "\s*:\s*(\d+)", RegexOptions.Multiline).Groups(1).Value)
            Dim iFamily As Integer = fField("cpu family")
            Dim iModel As Integer = fField("model")
            If iFamily = 0 Then Return Nothing
            Dim lSignature As Long = fField("stepping") Or (iModel And &HF) << 4 Or Math.Min(iFamily, 15) << 8 Or
                                     (iModel >> 4) << 16 Or Math.Max(iFamily - 15, 0) << 20
            ' The upper eight hex digits stay zero here, whereas WMI puts the processor's feature
            ' flags there.
            Return lSignature.ToString("X16")
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable

        Private ReadOnly oObjects As New List(Of ManagementObject)

        ''' <summary>Adds one object from pairs of property name and value.</summary>
        Friend Sub Add(ParamArray oPairs() As String)
            Dim oObject As New ManagementObject
            For i As Integer = 0 To oPairs.Length - 1 Step 2
                oObject.oValues(oPairs(i)) = oPairs(i + 1)
            Next
            oObjects.Add(oObject)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return oObjects.GetEnumerator()
        End Function
    End Class

    Public Class ManagementObject
        Friend ReadOnly oValues As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                Return GetPropertyValue(propertyName)
            End Get
        End Property

        ''' <summary>
        ''' An unknown property name gives Nothing here, whereas WMI throws.
        ''' </summary>
        Public Function GetPropertyValue(propertyName As String) As Object
            Dim sValue As String = Nothing
            oValues.TryGetValue(propertyName, sValue)
            Return sValue
        End Function
    End Class

End Namespace
