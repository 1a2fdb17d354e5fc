''' <summary>
''' Shows a registration dialog that displays this machine's system code, taken from
''' WH_System.SystemCode, and accepts a registration code typed in by the user. On Register, the
''' code is checked by WH_System.PrüfeLizenz and the result is stored in SolidEdge.bLizenz. If the
''' check passes, the code is saved as "LizenzID" under SEOberflächenSet.regApp. The main form
''' SEOberflächen is hidden when this dialog loads and is only shown again by the test button.
''' Closing this dialog by any route ends the whole application.
''' </summary>
Public Class WH_Lizenz
    Private Sub WH_Lizenz_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = Application.ProductName & ", " & Application.ProductVersion
        lblSysID.Text = "Dies ist die SystemID Ihrer aktuellen " &
                      "Konfiguration (geben Sie uns diesen Code bekannt, um Ihre Registrierungslizenz zu erhalten)"
        lblLizenz.Text = "Tragen Sie hier Ihren gültigen Registrierungscode ein, den Sie von uns erhalten haben"

        ' The main form stays out of view unless the user picks the test run.
        SEOberflächen.Visible = False
        txtSysID.Text = WH_System.SystemCode()

        Left = 50
        Top = 100

        txtLizenz.Focus()

    End Sub

    ''' <summary>
    ''' End stops the whole application at once, which includes the hidden main form, so only hiding
    ''' this dialog keeps the program running.
    ''' </summary>
    Private Sub WH_Lizenz_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        End 'Anwendung beenden
    End Sub

    Private Sub btnRegistrieren_Click(sender As Object, e As EventArgs) Handles btnRegistrieren.Click
        ' Only an exactly empty string is rejected here, so text made only of spaces still goes to
        ' the license check.
        If txtLizenz.Text = "" Then
            MessageBox.Show("Feld Appnum benötigt einen Inhalt!",
                            "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The result goes into SolidEdge.bLizenz, where other code can read it.
        SolidEdge.bLizenz = WH_System.PrüfeLizenz(txtLizenz.Text)
        If Not SolidEdge.bLizenz Then
            MessageBox.Show("ACHTUNG:" & vbNewLine &
                            "Fehler in Registriercode" & vbNewLine &
                            "Überprüfen Sie nochmals Ihren Systemcode und die gewünschte Applikation!" & vbNewLine & vbNewLine &
                            "Senden Sie ggf. diese Daten nochmals an uns und lassen sich einen neuen Registrierschlüssel generieren!",
                            "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Leaving here skips the End below, so the dialog stays open for another try.
            Exit Sub
        Else
            MessageBox.Show("HINWEIS:" & vbNewLine &
                            "Lizenzschlüssel wurde richtig übertragen!" & vbNewLine &
                            "Die Anwendung " & Application.ProductName &
                            " wird nun in die Registry eingetragen" & vbNewLine & vbNewLine &
                            "Starten Sie danach die Anwendung erneut!",
                            "Registrierung erfolgreich",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' The code is stored only after a successful check, and the End that follows closes
            ' the program, so the user has to restart it.
            SEOberflächenSet.regApp.SetValue("LizenzID", txtLizenz.Text)
        End If
        End 'Anwendung beenden
    End Sub

    ''' <summary>
    ''' Clicks and double-clicks also select all the text, so the whole code can be copied or
    ''' replaced in one step.
    ''' </summary>
    Private Sub txtLizenz_Enter(sender As Object, e As EventArgs) _
        Handles txtLizenz.Enter, txtLizenz.DoubleClick, txtLizenz.Click
        txtLizenz.SelectAll()
    End Sub

    Private Sub txtSysId_Enter(sender As Object, e As EventArgs) _
        Handles txtSysID.Enter, txtSysID.DoubleClick, txtSysID.Click
        txtSysID.SelectAll()
    End Sub

    Private Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click
        SEOberflächen.Text = "TESTVERSION - " & SEOberflächenSet.sFormTitel
        SEOberflächen.WindowState = FormWindowState.Normal
        ' The dialog is hidden rather than closed, because closing would run FormClosing and its
        ' End.
        Hide()
    End Sub
End Class
