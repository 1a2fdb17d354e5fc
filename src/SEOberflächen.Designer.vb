<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SEOberflächen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SEOberflächen))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tlp1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblWH = New System.Windows.Forms.Label()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.tlpSurfaces = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.txtGenerell = New System.Windows.Forms.TextBox()
        Me.pnlSurface = New System.Windows.Forms.Panel()
        Me.txtRichtung = New System.Windows.Forms.TextBox()
        Me.txtAufmaß = New System.Windows.Forms.TextBox()
        Me.txtOberfläche = New System.Windows.Forms.TextBox()
        Me.txtFertigung = New System.Windows.Forms.TextBox()
        Me.txtAlt = New System.Windows.Forms.TextBox()
        Me.picSurface = New System.Windows.Forms.PictureBox()
        Me.lstSurface = New System.Windows.Forms.ListBox()
        Me.btnEnde = New System.Windows.Forms.Button()
        Me.imlButton = New System.Windows.Forms.ImageList(Me.components)
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnSchreiben = New System.Windows.Forms.Button()
        Me.txtDatei = New System.Windows.Forms.TextBox()
        Me.dgvSurfaces = New System.Windows.Forms.DataGridView()
        Me.tlpFilter = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.lstFilter = New System.Windows.Forms.ListBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtArt = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.rdb2 = New System.Windows.Forms.RadioButton()
        Me.rdb6 = New System.Windows.Forms.RadioButton()
        Me.rdb5 = New System.Windows.Forms.RadioButton()
        Me.rdb4 = New System.Windows.Forms.RadioButton()
        Me.rdb3 = New System.Windows.Forms.RadioButton()
        Me.rdb1 = New System.Windows.Forms.RadioButton()
        Me.tlpDoppel = New System.Windows.Forms.TableLayoutPanel()
        Me.txtDoppel = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkDoppel = New System.Windows.Forms.CheckBox()
        Me.ttGerman = New System.Windows.Forms.ToolTip(Me.components)
        Me.ttEnglisch = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlp1.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpSurfaces.SuspendLayout()
        Me.pnlSurface.SuspendLayout()
        CType(Me.picSurface, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSurfaces, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpFilter.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tlpDoppel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlp1
        '
        Me.tlp1.BackColor = System.Drawing.Color.Transparent
        Me.tlp1.ColumnCount = 3
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 400.0!))
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlp1.Controls.Add(Me.lblWH, 0, 0)
        Me.tlp1.Controls.Add(Me.picLogo, 2, 0)
        Me.tlp1.Controls.Add(Me.tlpSurfaces, 0, 3)
        Me.tlp1.Controls.Add(Me.btnEnde, 2, 5)
        Me.tlp1.Controls.Add(Me.btnRefresh, 2, 3)
        Me.tlp1.Controls.Add(Me.btnSchreiben, 2, 4)
        Me.tlp1.Controls.Add(Me.txtDatei, 0, 2)
        Me.tlp1.Controls.Add(Me.dgvSurfaces, 0, 1)
        Me.tlp1.Controls.Add(Me.tlpFilter, 1, 3)
        Me.tlp1.Controls.Add(Me.TableLayoutPanel2, 0, 5)
        Me.tlp1.Controls.Add(Me.tlpDoppel, 1, 5)
        Me.tlp1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp1.Location = New System.Drawing.Point(13, 12)
        Me.tlp1.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.tlp1.Name = "tlp1"
        Me.tlp1.Padding = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.tlp1.RowCount = 6
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlp1.Size = New System.Drawing.Size(756, 729)
        Me.tlp1.TabIndex = 0
        '
        'lblWH
        '
        Me.lblWH.AutoEllipsis = True
        Me.lblWH.BackColor = System.Drawing.Color.Navy
        Me.lblWH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlp1.SetColumnSpan(Me.lblWH, 2)
        Me.lblWH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWH.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWH.ForeColor = System.Drawing.Color.White
        Me.lblWH.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblWH.Location = New System.Drawing.Point(11, 6)
        Me.lblWH.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.lblWH.Name = "lblWH"
        Me.lblWH.Padding = New System.Windows.Forms.Padding(20, 6, 7, 6)
        Me.lblWH.Size = New System.Drawing.Size(613, 68)
        Me.lblWH.TabIndex = 13
        Me.lblWH.Text = "Max Muster,  CAD/CAM - Consult"
        Me.lblWH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picLogo
        '
        Me.picLogo.BackColor = System.Drawing.Color.White
        Me.picLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(624, 6)
        Me.picLogo.Margin = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(121, 68)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.TabIndex = 14
        Me.picLogo.TabStop = False
        '
        'tlpSurfaces
        '
        Me.tlpSurfaces.BackColor = System.Drawing.Color.Transparent
        Me.tlpSurfaces.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.InsetDouble
        Me.tlpSurfaces.ColumnCount = 2
        Me.tlpSurfaces.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlpSurfaces.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSurfaces.Controls.Add(Me.btnSave, 0, 1)
        Me.tlpSurfaces.Controls.Add(Me.txtGenerell, 0, 0)
        Me.tlpSurfaces.Controls.Add(Me.pnlSurface, 1, 1)
        Me.tlpSurfaces.Controls.Add(Me.lstSurface, 0, 2)
        Me.tlpSurfaces.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpSurfaces.Location = New System.Drawing.Point(11, 352)
        Me.tlpSurfaces.Margin = New System.Windows.Forms.Padding(4)
        Me.tlpSurfaces.Name = "tlpSurfaces"
        Me.tlpSurfaces.RowCount = 3
        Me.tlp1.SetRowSpan(Me.tlpSurfaces, 2)
        Me.tlpSurfaces.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpSurfaces.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpSurfaces.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSurfaces.Size = New System.Drawing.Size(392, 242)
        Me.tlpSurfaces.TabIndex = 34
        '
        'btnSave
        '
        Me.btnSave.AutoSize = True
        Me.btnSave.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSave.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSave.ForeColor = System.Drawing.Color.DarkBlue
        Me.btnSave.Location = New System.Drawing.Point(6, 39)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(119, 36)
        Me.btnSave.TabIndex = 42
        Me.btnSave.Text = "Speichern"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'txtGenerell
        '
        Me.txtGenerell.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.tlpSurfaces.SetColumnSpan(Me.txtGenerell, 2)
        Me.txtGenerell.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGenerell.ForeColor = System.Drawing.Color.DarkBlue
        Me.txtGenerell.Location = New System.Drawing.Point(7, 7)
        Me.txtGenerell.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGenerell.Name = "txtGenerell"
        Me.txtGenerell.ReadOnly = True
        Me.txtGenerell.Size = New System.Drawing.Size(378, 22)
        Me.txtGenerell.TabIndex = 20
        Me.txtGenerell.Text = "Generelle Oberfläche"
        Me.txtGenerell.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pnlSurface
        '
        Me.pnlSurface.BackColor = System.Drawing.Color.White
        Me.pnlSurface.Controls.Add(Me.txtRichtung)
        Me.pnlSurface.Controls.Add(Me.txtAufmaß)
        Me.pnlSurface.Controls.Add(Me.txtOberfläche)
        Me.pnlSurface.Controls.Add(Me.txtFertigung)
        Me.pnlSurface.Controls.Add(Me.txtAlt)
        Me.pnlSurface.Controls.Add(Me.picSurface)
        Me.pnlSurface.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSurface.Location = New System.Drawing.Point(135, 41)
        Me.pnlSurface.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlSurface.Name = "pnlSurface"
        Me.tlpSurfaces.SetRowSpan(Me.pnlSurface, 2)
        Me.pnlSurface.Size = New System.Drawing.Size(250, 194)
        Me.pnlSurface.TabIndex = 33
        '
        'txtRichtung
        '
        Me.txtRichtung.Location = New System.Drawing.Point(100, 125)
        Me.txtRichtung.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRichtung.Name = "txtRichtung"
        Me.txtRichtung.Size = New System.Drawing.Size(40, 22)
        Me.txtRichtung.TabIndex = 38
        Me.txtRichtung.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAufmaß
        '
        Me.txtAufmaß.Location = New System.Drawing.Point(15, 125)
        Me.txtAufmaß.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAufmaß.Name = "txtAufmaß"
        Me.txtAufmaß.Size = New System.Drawing.Size(40, 22)
        Me.txtAufmaß.TabIndex = 37
        Me.txtAufmaß.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOberfläche
        '
        Me.txtOberfläche.Location = New System.Drawing.Point(145, 77)
        Me.txtOberfläche.Margin = New System.Windows.Forms.Padding(4)
        Me.txtOberfläche.Multiline = True
        Me.txtOberfläche.Name = "txtOberfläche"
        Me.txtOberfläche.Size = New System.Drawing.Size(75, 70)
        Me.txtOberfläche.TabIndex = 36
        '
        'txtFertigung
        '
        Me.txtFertigung.Location = New System.Drawing.Point(145, 33)
        Me.txtFertigung.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFertigung.Name = "txtFertigung"
        Me.txtFertigung.Size = New System.Drawing.Size(75, 22)
        Me.txtFertigung.TabIndex = 35
        Me.txtFertigung.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAlt
        '
        Me.txtAlt.Location = New System.Drawing.Point(60, 70)
        Me.txtAlt.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAlt.Name = "txtAlt"
        Me.txtAlt.Size = New System.Drawing.Size(40, 22)
        Me.txtAlt.TabIndex = 34
        Me.txtAlt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'picSurface
        '
        Me.picSurface.BackColor = System.Drawing.Color.Transparent
        Me.picSurface.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picSurface.Image = CType(resources.GetObject("picSurface.Image"), System.Drawing.Image)
        Me.picSurface.Location = New System.Drawing.Point(0, 0)
        Me.picSurface.Margin = New System.Windows.Forms.Padding(4)
        Me.picSurface.Name = "picSurface"
        Me.picSurface.Size = New System.Drawing.Size(250, 194)
        Me.picSurface.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSurface.TabIndex = 33
        Me.picSurface.TabStop = False
        '
        'lstSurface
        '
        Me.lstSurface.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSurface.ForeColor = System.Drawing.Color.DarkBlue
        Me.lstSurface.FormattingEnabled = True
        Me.lstSurface.ItemHeight = 16
        Me.lstSurface.Location = New System.Drawing.Point(7, 84)
        Me.lstSurface.Margin = New System.Windows.Forms.Padding(4)
        Me.lstSurface.Name = "lstSurface"
        Me.lstSurface.Size = New System.Drawing.Size(117, 151)
        Me.lstSurface.Sorted = True
        Me.lstSurface.TabIndex = 37
        '
        'btnEnde
        '
        Me.btnEnde.BackColor = System.Drawing.Color.MistyRose
        Me.btnEnde.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEnde.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnde.ForeColor = System.Drawing.Color.DarkRed
        Me.btnEnde.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEnde.ImageIndex = 1
        Me.btnEnde.ImageList = Me.imlButton
        Me.btnEnde.Location = New System.Drawing.Point(628, 602)
        Me.btnEnde.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEnde.Name = "btnEnde"
        Me.btnEnde.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.btnEnde.Size = New System.Drawing.Size(117, 117)
        Me.btnEnde.TabIndex = 35
        Me.btnEnde.Text = "Ende"
        Me.btnEnde.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEnde.UseVisualStyleBackColor = False
        '
        'imlButton
        '
        Me.imlButton.ImageStream = CType(resources.GetObject("imlButton.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButton.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButton.Images.SetKeyName(0, "imageres_106.ico")
        Me.imlButton.Images.SetKeyName(1, "imageres_105.ico")
        Me.imlButton.Images.SetKeyName(2, "blue_upgrade_recyclearrows_arrow_azul_12426.ico")
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.OldLace
        Me.btnRefresh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.SteelBlue
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnRefresh.ImageIndex = 2
        Me.btnRefresh.ImageList = Me.imlButton
        Me.btnRefresh.Location = New System.Drawing.Point(628, 352)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.btnRefresh.Size = New System.Drawing.Size(117, 117)
        Me.btnRefresh.TabIndex = 30
        Me.btnRefresh.Text = "Neu Lesen"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'btnSchreiben
        '
        Me.btnSchreiben.BackColor = System.Drawing.Color.Honeydew
        Me.btnSchreiben.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSchreiben.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSchreiben.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnSchreiben.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSchreiben.ImageIndex = 0
        Me.btnSchreiben.ImageList = Me.imlButton
        Me.btnSchreiben.Location = New System.Drawing.Point(628, 477)
        Me.btnSchreiben.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSchreiben.Name = "btnSchreiben"
        Me.btnSchreiben.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.btnSchreiben.Size = New System.Drawing.Size(117, 117)
        Me.btnSchreiben.TabIndex = 30
        Me.btnSchreiben.Text = "Schreibe"
        Me.btnSchreiben.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSchreiben.UseVisualStyleBackColor = False
        '
        'txtDatei
        '
        Me.tlp1.SetColumnSpan(Me.txtDatei, 3)
        Me.txtDatei.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDatei.Enabled = False
        Me.txtDatei.Location = New System.Drawing.Point(11, 321)
        Me.txtDatei.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDatei.Name = "txtDatei"
        Me.txtDatei.Size = New System.Drawing.Size(734, 22)
        Me.txtDatei.TabIndex = 42
        '
        'dgvSurfaces
        '
        Me.dgvSurfaces.AllowUserToAddRows = False
        Me.dgvSurfaces.AllowUserToDeleteRows = False
        Me.dgvSurfaces.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightYellow
        Me.dgvSurfaces.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSurfaces.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.DarkBlue
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSurfaces.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvSurfaces.ColumnHeadersHeight = 44
        Me.dgvSurfaces.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.tlp1.SetColumnSpan(Me.dgvSurfaces, 3)
        Me.dgvSurfaces.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSurfaces.EnableHeadersVisualStyles = False
        Me.dgvSurfaces.Location = New System.Drawing.Point(11, 78)
        Me.dgvSurfaces.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvSurfaces.Name = "dgvSurfaces"
        Me.dgvSurfaces.ReadOnly = True
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSurfaces.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvSurfaces.RowHeadersVisible = False
        Me.dgvSurfaces.RowHeadersWidth = 51
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSurfaces.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvSurfaces.RowTemplate.Height = 42
        Me.dgvSurfaces.Size = New System.Drawing.Size(734, 235)
        Me.dgvSurfaces.TabIndex = 31
        '
        'tlpFilter
        '
        Me.tlpFilter.BackColor = System.Drawing.Color.White
        Me.tlpFilter.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.InsetDouble
        Me.tlpFilter.ColumnCount = 1
        Me.tlpFilter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFilter.Controls.Add(Me.TextBox1, 0, 0)
        Me.tlpFilter.Controls.Add(Me.lstFilter, 0, 1)
        Me.tlpFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFilter.Location = New System.Drawing.Point(411, 352)
        Me.tlpFilter.Margin = New System.Windows.Forms.Padding(4)
        Me.tlpFilter.Name = "tlpFilter"
        Me.tlpFilter.RowCount = 2
        Me.tlp1.SetRowSpan(Me.tlpFilter, 2)
        Me.tlpFilter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpFilter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFilter.Size = New System.Drawing.Size(209, 242)
        Me.tlpFilter.TabIndex = 41
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.tlpFilter.SetColumnSpan(Me.TextBox1, 2)
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.ForeColor = System.Drawing.Color.DarkBlue
        Me.TextBox1.Location = New System.Drawing.Point(7, 7)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(195, 22)
        Me.TextBox1.TabIndex = 20
        Me.TextBox1.Text = "Filter"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lstFilter
        '
        Me.lstFilter.BackColor = System.Drawing.Color.White
        Me.lstFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFilter.ForeColor = System.Drawing.Color.DarkBlue
        Me.lstFilter.FormattingEnabled = True
        Me.lstFilter.IntegralHeight = False
        Me.lstFilter.ItemHeight = 16
        Me.lstFilter.Location = New System.Drawing.Point(7, 41)
        Me.lstFilter.Margin = New System.Windows.Forms.Padding(4)
        Me.lstFilter.Name = "lstFilter"
        Me.lstFilter.Size = New System.Drawing.Size(195, 194)
        Me.lstFilter.TabIndex = 21
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.InsetDouble
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtArt, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(11, 602)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(392, 117)
        Me.TableLayoutPanel2.TabIndex = 43
        '
        'txtArt
        '
        Me.txtArt.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.txtArt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtArt.ForeColor = System.Drawing.Color.DarkBlue
        Me.txtArt.Location = New System.Drawing.Point(7, 7)
        Me.txtArt.Margin = New System.Windows.Forms.Padding(4)
        Me.txtArt.Name = "txtArt"
        Me.txtArt.ReadOnly = True
        Me.txtArt.Size = New System.Drawing.Size(378, 22)
        Me.txtArt.TabIndex = 21
        Me.txtArt.Text = "Oberflächenart"
        Me.txtArt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.Controls.Add(Me.rdb2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.rdb6, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.rdb5, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.rdb4, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.rdb3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.rdb1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(7, 41)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(378, 69)
        Me.TableLayoutPanel1.TabIndex = 34
        '
        'rdb2
        '
        Me.rdb2.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdb2.AutoSize = True
        Me.rdb2.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.rdb2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rdb2.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSkyBlue
        Me.rdb2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdb2.Image = CType(resources.GetObject("rdb2.Image"), System.Drawing.Image)
        Me.rdb2.Location = New System.Drawing.Point(66, 4)
        Me.rdb2.Margin = New System.Windows.Forms.Padding(4)
        Me.rdb2.Name = "rdb2"
        Me.rdb2.Size = New System.Drawing.Size(54, 61)
        Me.rdb2.TabIndex = 40
        Me.rdb2.Tag = "2"
        Me.rdb2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.rdb2.UseVisualStyleBackColor = False
        '
        'rdb6
        '
        Me.rdb6.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdb6.AutoSize = True
        Me.rdb6.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.rdb6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rdb6.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSkyBlue
        Me.rdb6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdb6.Image = CType(resources.GetObject("rdb6.Image"), System.Drawing.Image)
        Me.rdb6.Location = New System.Drawing.Point(314, 4)
        Me.rdb6.Margin = New System.Windows.Forms.Padding(4)
        Me.rdb6.Name = "rdb6"
        Me.rdb6.Size = New System.Drawing.Size(60, 61)
        Me.rdb6.TabIndex = 39
        Me.rdb6.Tag = "6"
        Me.rdb6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.rdb6.UseVisualStyleBackColor = False
        '
        'rdb5
        '
        Me.rdb5.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdb5.AutoSize = True
        Me.rdb5.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.rdb5.Checked = True
        Me.rdb5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rdb5.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSkyBlue
        Me.rdb5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdb5.Image = CType(resources.GetObject("rdb5.Image"), System.Drawing.Image)
        Me.rdb5.Location = New System.Drawing.Point(252, 4)
        Me.rdb5.Margin = New System.Windows.Forms.Padding(4)
        Me.rdb5.Name = "rdb5"
        Me.rdb5.Size = New System.Drawing.Size(54, 61)
        Me.rdb5.TabIndex = 38
        Me.rdb5.TabStop = True
        Me.rdb5.Tag = "5"
        Me.rdb5.UseVisualStyleBackColor = False
        '
        'rdb4
        '
        Me.rdb4.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdb4.AutoSize = True
        Me.rdb4.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.rdb4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rdb4.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSkyBlue
        Me.rdb4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdb4.Image = CType(resources.GetObject("rdb4.Image"), System.Drawing.Image)
        Me.rdb4.Location = New System.Drawing.Point(190, 4)
        Me.rdb4.Margin = New System.Windows.Forms.Padding(4)
        Me.rdb4.Name = "rdb4"
        Me.rdb4.Size = New System.Drawing.Size(54, 61)
        Me.rdb4.TabIndex = 37
        Me.rdb4.Tag = "4"
        Me.rdb4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.rdb4.UseVisualStyleBackColor = False
        '
        'rdb3
        '
        Me.rdb3.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdb3.AutoSize = True
        Me.rdb3.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.rdb3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rdb3.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSkyBlue
        Me.rdb3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdb3.Image = CType(resources.GetObject("rdb3.Image"), System.Drawing.Image)
        Me.rdb3.Location = New System.Drawing.Point(128, 4)
        Me.rdb3.Margin = New System.Windows.Forms.Padding(4)
        Me.rdb3.Name = "rdb3"
        Me.rdb3.Size = New System.Drawing.Size(54, 61)
        Me.rdb3.TabIndex = 36
        Me.rdb3.Tag = "3"
        Me.rdb3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.rdb3.UseVisualStyleBackColor = False
        '
        'rdb1
        '
        Me.rdb1.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdb1.AutoSize = True
        Me.rdb1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.rdb1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rdb1.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSkyBlue
        Me.rdb1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdb1.Image = CType(resources.GetObject("rdb1.Image"), System.Drawing.Image)
        Me.rdb1.Location = New System.Drawing.Point(4, 4)
        Me.rdb1.Margin = New System.Windows.Forms.Padding(4)
        Me.rdb1.Name = "rdb1"
        Me.rdb1.Size = New System.Drawing.Size(54, 61)
        Me.rdb1.TabIndex = 35
        Me.rdb1.Tag = "1"
        Me.rdb1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.rdb1.UseVisualStyleBackColor = False
        '
        'tlpDoppel
        '
        Me.tlpDoppel.BackColor = System.Drawing.Color.Transparent
        Me.tlpDoppel.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.InsetDouble
        Me.tlpDoppel.ColumnCount = 1
        Me.tlpDoppel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDoppel.Controls.Add(Me.txtDoppel, 0, 0)
        Me.tlpDoppel.Controls.Add(Me.Panel1, 0, 1)
        Me.tlpDoppel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDoppel.ForeColor = System.Drawing.Color.DarkBlue
        Me.tlpDoppel.Location = New System.Drawing.Point(411, 602)
        Me.tlpDoppel.Margin = New System.Windows.Forms.Padding(4)
        Me.tlpDoppel.Name = "tlpDoppel"
        Me.tlpDoppel.RowCount = 2
        Me.tlpDoppel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpDoppel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDoppel.Size = New System.Drawing.Size(209, 117)
        Me.tlpDoppel.TabIndex = 40
        '
        'txtDoppel
        '
        Me.txtDoppel.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.tlpDoppel.SetColumnSpan(Me.txtDoppel, 2)
        Me.txtDoppel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDoppel.ForeColor = System.Drawing.Color.DarkBlue
        Me.txtDoppel.Location = New System.Drawing.Point(7, 7)
        Me.txtDoppel.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDoppel.Name = "txtDoppel"
        Me.txtDoppel.ReadOnly = True
        Me.txtDoppel.Size = New System.Drawing.Size(195, 22)
        Me.txtDoppel.TabIndex = 19
        Me.txtDoppel.Text = "Multi"
        Me.txtDoppel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Panel1.Controls.Add(Me.chkDoppel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 43)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(189, 65)
        Me.Panel1.TabIndex = 20
        '
        'chkDoppel
        '
        Me.chkDoppel.AutoSize = True
        Me.chkDoppel.BackColor = System.Drawing.Color.White
        Me.chkDoppel.Checked = True
        Me.chkDoppel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDoppel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkDoppel.Location = New System.Drawing.Point(0, 0)
        Me.chkDoppel.Margin = New System.Windows.Forms.Padding(4)
        Me.chkDoppel.Name = "chkDoppel"
        Me.chkDoppel.Padding = New System.Windows.Forms.Padding(1)
        Me.chkDoppel.Size = New System.Drawing.Size(189, 65)
        Me.chkDoppel.TabIndex = 0
        Me.chkDoppel.Text = "nur einmal anzeigen"
        Me.chkDoppel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkDoppel.UseVisualStyleBackColor = False
        '
        'ttGerman
        '
        Me.ttGerman.Active = False
        Me.ttGerman.AutomaticDelay = 200
        Me.ttGerman.AutoPopDelay = 8000
        Me.ttGerman.InitialDelay = 200
        Me.ttGerman.IsBalloon = True
        Me.ttGerman.OwnerDraw = True
        Me.ttGerman.ReshowDelay = 40
        Me.ttGerman.ShowAlways = True
        Me.ttGerman.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ttGerman.ToolTipTitle = "SEOberflächen"
        Me.ttGerman.UseFading = False
        '
        'ttEnglisch
        '
        Me.ttEnglisch.Active = False
        Me.ttEnglisch.AutoPopDelay = 5000
        Me.ttEnglisch.InitialDelay = 500
        Me.ttEnglisch.IsBalloon = True
        Me.ttEnglisch.OwnerDraw = True
        Me.ttEnglisch.ReshowDelay = 40
        Me.ttEnglisch.ShowAlways = True
        Me.ttEnglisch.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'SEOberflächen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(782, 753)
        Me.Controls.Add(Me.tlp1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximumSize = New System.Drawing.Size(1061, 1220)
        Me.MinimumSize = New System.Drawing.Size(800, 800)
        Me.Name = "SEOberflächen"
        Me.Padding = New System.Windows.Forms.Padding(13, 12, 13, 12)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SESurfaceTab M.Muster 2022"
        Me.TopMost = True
        Me.tlp1.ResumeLayout(False)
        Me.tlp1.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpSurfaces.ResumeLayout(False)
        Me.tlpSurfaces.PerformLayout()
        Me.pnlSurface.ResumeLayout(False)
        Me.pnlSurface.PerformLayout()
        CType(Me.picSurface, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSurfaces, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpFilter.ResumeLayout(False)
        Me.tlpFilter.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tlpDoppel.ResumeLayout(False)
        Me.tlpDoppel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tlp1 As TableLayoutPanel
    Friend WithEvents picLogo As PictureBox
    Friend WithEvents lblWH As Label
    Friend WithEvents btnSchreiben As Button
    Friend WithEvents dgvSurfaces As DataGridView
    Friend WithEvents pnlSurface As Panel
    Friend WithEvents txtAufmaß As TextBox
    Friend WithEvents txtOberfläche As TextBox
    Friend WithEvents txtFertigung As TextBox
    Friend WithEvents txtAlt As TextBox
    Friend WithEvents picSurface As PictureBox
    Friend WithEvents tlpSurfaces As TableLayoutPanel
    Friend WithEvents txtGenerell As TextBox
    Friend WithEvents txtArt As TextBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents rdb2 As RadioButton
    Friend WithEvents rdb6 As RadioButton
    Friend WithEvents rdb5 As RadioButton
    Friend WithEvents rdb4 As RadioButton
    Friend WithEvents rdb3 As RadioButton
    Friend WithEvents rdb1 As RadioButton
    Friend WithEvents btnEnde As Button
    Friend WithEvents ttGerman As ToolTip
    Friend WithEvents ttEnglisch As ToolTip
    Friend WithEvents tlpDoppel As TableLayoutPanel
    Friend WithEvents txtDoppel As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents chkDoppel As CheckBox
    Friend WithEvents lstSurface As ListBox
    Friend WithEvents txtRichtung As TextBox
    Friend WithEvents btnSave As Button
    Friend WithEvents tlpFilter As TableLayoutPanel
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents lstFilter As ListBox
    Friend WithEvents btnRefresh As Button
    Friend WithEvents txtDatei As TextBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents imlButton As ImageList
End Class
