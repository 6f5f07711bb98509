<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FindMailName_1ComboBox = New System.Windows.Forms.ComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.WebB = New System.Windows.Forms.WebBrowser()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.AIMSIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmRestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmHide = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.MailAddLine = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MailCityLine = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxUnit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxUnitPrevious = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.APID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxPropID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Num = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PreDir = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StrName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StrType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SecUnitDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SecUnit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.City = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.State = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Zip = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.X = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Y = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Latitude = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Longitude = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 23)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(330, 208)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnClear)
        Me.TabPage1.Controls.Add(Me.txtSearch)
        Me.TabPage1.Controls.Add(Me.DataGridView1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.FindMailName_1ComboBox)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(322, 182)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Search"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(9, 25)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(18, 18)
        Me.btnClear.TabIndex = 11
        Me.btnClear.Text = "X"
        Me.btnClear.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.btnClear, "Clear Search")
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(27, 24)
        Me.txtSearch.MaxLength = 100
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(285, 20)
        Me.txtSearch.TabIndex = 0
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MailAddLine, Me.MailCityLine, Me.TaxUnit, Me.TaxUnitPrevious, Me.APID, Me.TaxPropID, Me.Num, Me.PreDir, Me.StrName, Me.StrType, Me.SecUnitDes, Me.SecUnit, Me.City, Me.State, Me.Zip, Me.X, Me.Y, Me.Latitude, Me.Longitude})
        Me.DataGridView1.Location = New System.Drawing.Point(9, 105)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(300, 71)
        Me.DataGridView1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(236, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Select the correct address below for more details"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(161, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Enter your search address below"
        '
        'FindMailName_1ComboBox
        '
        Me.FindMailName_1ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FindMailName_1ComboBox.FormattingEnabled = True
        Me.FindMailName_1ComboBox.Location = New System.Drawing.Point(9, 78)
        Me.FindMailName_1ComboBox.Name = "FindMailName_1ComboBox"
        Me.FindMailName_1ComboBox.Size = New System.Drawing.Size(300, 21)
        Me.FindMailName_1ComboBox.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.WebB)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(322, 182)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Detail"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'WebB
        '
        Me.WebB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebB.Location = New System.Drawing.Point(3, 3)
        Me.WebB.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebB.Name = "WebB"
        Me.WebB.Size = New System.Drawing.Size(316, 176)
        Me.WebB.TabIndex = 3
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.LinkLabel1)
        Me.TabPage3.Controls.Add(Me.TextBox2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(322, 182)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Help"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(3, 164)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(73, 13)
        Me.LinkLabel1.TabIndex = 2
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Tag = ""
        Me.LinkLabel1.Text = "Contact AIMS"
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, "Click to send AIMS an email.")
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(3, 3)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox2.Size = New System.Drawing.Size(319, 158)
        Me.TextBox2.TabIndex = 0
        Me.TextBox2.Text = resources.GetString("TextBox2.Text")
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ShowAlways = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.minus
        Me.PictureBox1.Location = New System.Drawing.Point(328, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(14, 14)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Click to minimize form")
        '
        'AIMSIcon
        '
        Me.AIMSIcon.BalloonTipText = "Search the AIMS Address Webservice"
        Me.AIMSIcon.ContextMenuStrip = Me.ContextMenuStrip1
        Me.AIMSIcon.Icon = CType(resources.GetObject("AIMSIcon.Icon"), System.Drawing.Icon)
        Me.AIMSIcon.Text = "AIMS Search"
        Me.AIMSIcon.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmRestore, Me.cmHide, Me.cmClose})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(129, 70)
        '
        'cmRestore
        '
        Me.cmRestore.Name = "cmRestore"
        Me.cmRestore.Size = New System.Drawing.Size(128, 22)
        Me.cmRestore.Text = "Show App"
        '
        'cmHide
        '
        Me.cmHide.Name = "cmHide"
        Me.cmHide.Size = New System.Drawing.Size(128, 22)
        Me.cmHide.Text = "Hide App"
        '
        'cmClose
        '
        Me.cmClose.Name = "cmClose"
        Me.cmClose.Size = New System.Drawing.Size(128, 22)
        Me.cmClose.Text = "Exit App"
        '
        'MailAddLine
        '
        Me.MailAddLine.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.MailAddLine.HeaderText = "MailAddLine"
        Me.MailAddLine.Name = "MailAddLine"
        Me.MailAddLine.ReadOnly = True
        Me.MailAddLine.Width = 90
        '
        'MailCityLine
        '
        Me.MailCityLine.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.MailCityLine.HeaderText = "MailCityLine"
        Me.MailCityLine.Name = "MailCityLine"
        Me.MailCityLine.ReadOnly = True
        Me.MailCityLine.Width = 88
        '
        'TaxUnit
        '
        Me.TaxUnit.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.TaxUnit.HeaderText = "TaxUnit-CurrentTaxYear"
        Me.TaxUnit.Name = "TaxUnit"
        Me.TaxUnit.ReadOnly = True
        Me.TaxUnit.Width = 146
        '
        'TaxUnitPrevious
        '
        Me.TaxUnitPrevious.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.TaxUnitPrevious.HeaderText = "TaxUnit-PreviousTaxYear"
        Me.TaxUnitPrevious.Name = "TaxUnitPrevious"
        Me.TaxUnitPrevious.ReadOnly = True
        Me.TaxUnitPrevious.Width = 153
        '
        'APID
        '
        Me.APID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.APID.HeaderText = "APID"
        Me.APID.Name = "APID"
        Me.APID.ReadOnly = True
        Me.APID.Width = 57
        '
        'TaxPropID
        '
        Me.TaxPropID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.TaxPropID.HeaderText = "TaxPropID"
        Me.TaxPropID.Name = "TaxPropID"
        Me.TaxPropID.ReadOnly = True
        Me.TaxPropID.Width = 83
        '
        'Num
        '
        Me.Num.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Num.HeaderText = "Num"
        Me.Num.Name = "Num"
        Me.Num.ReadOnly = True
        Me.Num.Width = 54
        '
        'PreDir
        '
        Me.PreDir.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.PreDir.HeaderText = "PreDir"
        Me.PreDir.Name = "PreDir"
        Me.PreDir.ReadOnly = True
        Me.PreDir.Width = 61
        '
        'StrName
        '
        Me.StrName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.StrName.HeaderText = "StrName"
        Me.StrName.Name = "StrName"
        Me.StrName.ReadOnly = True
        Me.StrName.Width = 73
        '
        'StrType
        '
        Me.StrType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.StrType.HeaderText = "StrType"
        Me.StrType.Name = "StrType"
        Me.StrType.ReadOnly = True
        Me.StrType.Width = 69
        '
        'SecUnitDes
        '
        Me.SecUnitDes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.SecUnitDes.HeaderText = "SecUnitDes"
        Me.SecUnitDes.Name = "SecUnitDes"
        Me.SecUnitDes.ReadOnly = True
        Me.SecUnitDes.Width = 89
        '
        'SecUnit
        '
        Me.SecUnit.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.SecUnit.HeaderText = "SecUnit"
        Me.SecUnit.Name = "SecUnit"
        Me.SecUnit.ReadOnly = True
        Me.SecUnit.Width = 70
        '
        'City
        '
        Me.City.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.City.HeaderText = "City"
        Me.City.Name = "City"
        Me.City.ReadOnly = True
        Me.City.Width = 49
        '
        'State
        '
        Me.State.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.State.HeaderText = "State"
        Me.State.Name = "State"
        Me.State.ReadOnly = True
        Me.State.Width = 57
        '
        'Zip
        '
        Me.Zip.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Zip.HeaderText = "Zip"
        Me.Zip.Name = "Zip"
        Me.Zip.ReadOnly = True
        Me.Zip.Width = 47
        '
        'X
        '
        Me.X.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.X.HeaderText = "X"
        Me.X.Name = "X"
        Me.X.ReadOnly = True
        Me.X.Width = 39
        '
        'Y
        '
        Me.Y.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Y.HeaderText = "Y"
        Me.Y.Name = "Y"
        Me.Y.ReadOnly = True
        Me.Y.Width = 39
        '
        'Latitude
        '
        Me.Latitude.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Latitude.HeaderText = "Latitude"
        Me.Latitude.Name = "Latitude"
        Me.Latitude.ReadOnly = True
        Me.Latitude.Width = 70
        '
        'Longitude
        '
        Me.Longitude.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Longitude.HeaderText = "Longitude"
        Me.Longitude.Name = "Longitude"
        Me.Longitude.ReadOnly = True
        Me.Longitude.Width = 79
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ClientSize = New System.Drawing.Size(356, 243)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "AIMS Address Search"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FindMailName_1ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents WebB As System.Windows.Forms.WebBrowser
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents AIMSIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmRestore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmHide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MailAddLine As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MailCityLine As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaxUnit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaxUnitPrevious As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents APID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaxPropID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Num As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PreDir As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StrName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StrType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SecUnitDes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SecUnit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents City As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents State As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Zip As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents X As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Y As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Latitude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Longitude As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
