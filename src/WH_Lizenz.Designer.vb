<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WH_Lizenz
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WH_Lizenz))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblWH = New System.Windows.Forms.Label()
        Me.lblSysID = New System.Windows.Forms.Label()
        Me.lblLizenz = New System.Windows.Forms.Label()
        Me.txtLizenz = New System.Windows.Forms.TextBox()
        Me.btnRegistrieren = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtSysID = New System.Windows.Forms.TextBox()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblWH, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSysID, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLizenz, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLizenz, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnRegistrieren, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSysID, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTest, 1, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1045, 290)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblWH
        '
        Me.lblWH.AutoEllipsis = True
        Me.lblWH.BackColor = System.Drawing.Color.Navy
        Me.lblWH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblWH, 2)
        Me.lblWH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWH.Font = New System.Drawing.Font("Arial Rounded MT Bold", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWH.ForeColor = System.Drawing.Color.White
        Me.lblWH.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblWH.Location = New System.Drawing.Point(4, 0)
        Me.lblWH.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.lblWH.Name = "lblWH"
        Me.lblWH.Padding = New System.Windows.Forms.Padding(33, 6, 7, 6)
        Me.lblWH.Size = New System.Drawing.Size(974, 68)
        Me.lblWH.TabIndex = 13
        Me.lblWH.Text = "Max Mustermann,  Musterfirma"
        Me.lblWH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSysID
        '
        Me.lblSysID.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblSysID, 3)
        Me.lblSysID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSysID.Enabled = False
        Me.lblSysID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSysID.Location = New System.Drawing.Point(7, 74)
        Me.lblSysID.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.lblSysID.Name = "lblSysID"
        Me.lblSysID.Size = New System.Drawing.Size(1031, 25)
        Me.lblSysID.TabIndex = 15
        Me.lblSysID.Text = "lblSysID"
        Me.lblSysID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLizenz
        '
        Me.lblLizenz.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblLizenz, 3)
        Me.lblLizenz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLizenz.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLizenz.Location = New System.Drawing.Point(7, 160)
        Me.lblLizenz.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.lblLizenz.Name = "lblLizenz"
        Me.lblLizenz.Size = New System.Drawing.Size(1031, 25)
        Me.lblLizenz.TabIndex = 17
        Me.lblLizenz.Text = "lblLizenz"
        Me.lblLizenz.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLizenz
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtLizenz, 3)
        Me.txtLizenz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLizenz.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLizenz.ForeColor = System.Drawing.Color.DarkBlue
        Me.txtLizenz.Location = New System.Drawing.Point(7, 197)
        Me.txtLizenz.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.txtLizenz.Name = "txtLizenz"
        Me.txtLizenz.Size = New System.Drawing.Size(1031, 26)
        Me.txtLizenz.TabIndex = 0
        Me.txtLizenz.Text = "Geben-Sie-hier-Ihre-Lizenz-ein!"
        '
        'btnRegistrieren
        '
        Me.btnRegistrieren.BackColor = System.Drawing.Color.LightGreen
        Me.btnRegistrieren.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRegistrieren.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRegistrieren.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnRegistrieren.Location = New System.Drawing.Point(7, 234)
        Me.btnRegistrieren.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.btnRegistrieren.Name = "btnRegistrieren"
        Me.btnRegistrieren.Size = New System.Drawing.Size(475, 50)
        Me.btnRegistrieren.TabIndex = 1
        Me.btnRegistrieren.Text = "Registrieren"
        Me.btnRegistrieren.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(978, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(63, 68)
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'txtSysID
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtSysID, 3)
        Me.txtSysID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSysID.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSysID.ForeColor = System.Drawing.Color.DarkBlue
        Me.txtSysID.Location = New System.Drawing.Point(7, 111)
        Me.txtSysID.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.txtSysID.Name = "txtSysID"
        Me.txtSysID.ReadOnly = True
        Me.txtSysID.Size = New System.Drawing.Size(1031, 26)
        Me.txtSysID.TabIndex = 3
        Me.txtSysID.Text = "txtSysID"
        '
        'btnTest
        '
        Me.btnTest.BackColor = System.Drawing.Color.Moccasin
        Me.btnTest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTest.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnTest.Location = New System.Drawing.Point(496, 234)
        Me.btnTest.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(475, 50)
        Me.btnTest.TabIndex = 2
        Me.btnTest.Text = "Testen"
        Me.btnTest.UseVisualStyleBackColor = False
        '
        'WH_Lizenz
        '
        Me.AcceptButton = Me.btnRegistrieren
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(1045, 290)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.ForeColor = System.Drawing.Color.DarkBlue
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "WH_Lizenz"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Musterfirma - Registrierung SEOberflächen"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblWH As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lblSysID As Label
    Friend WithEvents lblLizenz As Label
    Friend WithEvents txtLizenz As TextBox
    Friend WithEvents btnRegistrieren As Button
    Friend WithEvents txtSysID As TextBox
    Friend WithEvents btnTest As Button
End Class
