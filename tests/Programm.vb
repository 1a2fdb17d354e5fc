Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as its users do, in this process: the settings file as shipped, a copy of a
''' stand-in drawing open in Solid Edge, and no licence in the registry, so that writing stays
''' locked; the start's message about the licence is answered.
''' </summary>
Module Programm

    Public ReadOnly sDir As String = Application.StartupPath
    Public ReadOnly sSetUp As String = Path.Combine(sDir, "SESurfaceTabSetUp.xml")
    ' A test may save into the settings file, so each start begins from the shipped copy.
    Private ReadOnly sSetUpShipped As String = File.ReadAllText(Path.Combine(sDir, "SESurfaceTabSetUp.shipped.xml"))
    ''' <summary>The titles of the messages that the last start showed.</summary>
    Public sStartMeldung As String

    Function Starte(Optional sDrawing As String = "Muster.dft", Optional iLang As Integer = 0,
                    Optional sGeometry() As Object = Nothing) As SEOberflächen
        File.WriteAllText(sSetUp, sSetUpShipped.Replace("lang=""0""", "lang=""" & iLang & """"))
        Öffne(sDrawing)
        Registry.CurrentUser.DeleteSubKeyTree(sAppReg, False)
        Dim oKey As RegistryKey = Registry.CurrentUser.CreateSubKey(sAppReg)
        If sGeometry IsNot Nothing Then
            For i As Integer = 0 To sGeometry.Length - 1 Step 2
                oKey.SetValue(sGeometry(i), sGeometry(i + 1))
            Next
        End If
        ' What a new process starts with: empty dictionaries and tables, no main window yet.
        dicSurfaceTyp.Clear()
        dicSurfaceLay.Clear()
        dicSurfaceShort.Clear()
        dtSurfaces = New DataTable
        dtFiltered = New DataTable
        bsSurfaces = New BindingSource
        SESurfaceTab.My.MyProject.Forms.SEOberflächen = Nothing
        Dim frm As SEOberflächen = SESurfaceTab.My.MyProject.Forms.SEOberflächen
        sStartMeldung = Beantworte(AddressOf frm.Show)
        Return frm
    End Function

    ''' <summary>Opens a copy of a stand-in drawing in Solid Edge; returns the copy's path.</summary>
    Function Öffne(sDrawing As String) As String
        Dim sCopy As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & Path.GetExtension(sDrawing))
        File.Copy(Path.Combine(sDir, sDrawing), sCopy)
        Environment.SetEnvironmentVariable("SOLIDEDGE_DOCUMENT", sCopy)
        Return sCopy
    End Function

    ''' <summary>Raises an event of a control the way Windows Forms does, through its On… method.</summary>
    Sub Auslösen(oControl As Control, sOnEvent As String, e As EventArgs)
        oControl.GetType().GetMethod(sOnEvent, BindingFlags.Instance Or BindingFlags.NonPublic,
                                     Nothing, {e.GetType()}, Nothing).Invoke(oControl, {e})
    End Sub

    ''' <summary>Calls a private function of the form.</summary>
    Function Rufe(frm As SEOberflächen, sName As String, ParamArray oArgs() As Object) As Object
        Return GetType(SEOberflächen).GetMethod(sName, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, oArgs)
    End Function

    ''' <summary>
    ''' Runs a user action and answers each modal dialog it opens: the dialog's text box set to
    ''' sAnswer where it has one, then its first button pressed. Returns each dialog's title, with
    ''' the text its box proposed, separated by "|".
    ''' </summary>
    Function Beantworte(oAction As Action, Optional sAnswer As String = Nothing) As String
        Dim oSeen As New List(Of String)
        Dim oDone As New HashSet(Of Form)
        Dim oTimer As New Timer With {.Interval = 200}
        AddHandler oTimer.Tick,
            Sub()
                For Each oDialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso oDone.Add(f)).ToList()
                    Dim oControls As List(Of Control) = Alle(oDialog)
                    Dim sSeen As String = oDialog.Text
                    For Each oBox As TextBox In oControls.OfType(Of TextBox)
                        sSeen &= ": " & oBox.Text
                        If sAnswer IsNot Nothing Then oBox.Text = sAnswer
                    Next
                    oSeen.Add(sSeen)
                    oControls.OfType(Of Button).First().PerformClick()
                Next
            End Sub
        oTimer.Start()
        oAction()
        oTimer.Stop()
        Return String.Join("|", oSeen)
    End Function

    Private Function Alle(oParent As Control) As List(Of Control)
        Dim oList As New List(Of Control)
        For Each oChild As Control In oParent.Controls
            oList.Add(oChild)
            oList.AddRange(Alle(oChild))
        Next
        Return oList
    End Function

End Module
