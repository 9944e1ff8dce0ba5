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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbinternal = New System.Windows.Forms.RadioButton()
        Me.rbdefault = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkusa = New System.Windows.Forms.CheckBox()
        Me.chkuk = New System.Windows.Forms.CheckBox()
        Me.chkspain = New System.Windows.Forms.CheckBox()
        Me.chkjapan = New System.Windows.Forms.CheckBox()
        Me.chkitaly = New System.Windows.Forms.CheckBox()
        Me.chkgermany = New System.Windows.Forms.CheckBox()
        Me.chkfrance = New System.Windows.Forms.CheckBox()
        Me.chkchina = New System.Windows.Forms.CheckBox()
        Me.chkcanada = New System.Windows.Forms.CheckBox()
        Me.chkaustria = New System.Windows.Forms.CheckBox()
        Me.btnstart = New System.Windows.Forms.Button()
        Me.cmdconvert = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbcurrency = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txtwebsite = New System.Windows.Forms.TextBox()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.btncompare = New System.Windows.Forms.Button()
        Me.btnsearch = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txttwhattosearchfor = New System.Windows.Forms.TextBox()
        Me.cbamazon = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tmrupdate = New System.Windows.Forms.Timer(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnstart)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdconvert)
        Me.SplitContainer1.Panel1.Controls.Add(Me.DataGridView1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cbcurrency)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtwebsite)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1464, 523)
        Me.SplitContainer1.SplitterDistance = 667
        Me.SplitContainer1.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.rbinternal)
        Me.GroupBox2.Controls.Add(Me.rbdefault)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 448)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(637, 47)
        Me.GroupBox2.TabIndex = 33
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "pricecompare.example links:"
        '
        'rbinternal
        '
        Me.rbinternal.AutoSize = True
        Me.rbinternal.Location = New System.Drawing.Point(143, 20)
        Me.rbinternal.Name = "rbinternal"
        Me.rbinternal.Size = New System.Drawing.Size(100, 17)
        Me.rbinternal.TabIndex = 1
        Me.rbinternal.Text = StringTable.GetText(277984389)
        Me.rbinternal.UseVisualStyleBackColor = True
        '
        'rbdefault
        '
        Me.rbdefault.AutoSize = True
        Me.rbdefault.Checked = True
        Me.rbdefault.Location = New System.Drawing.Point(16, 20)
        Me.rbdefault.Name = "rbdefault"
        Me.rbdefault.Size = New System.Drawing.Size(99, 17)
        Me.rbdefault.TabIndex = 0
        Me.rbdefault.TabStop = True
        Me.rbdefault.Text = StringTable.GetText(277984426)
        Me.rbdefault.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkusa)
        Me.GroupBox1.Controls.Add(Me.chkuk)
        Me.GroupBox1.Controls.Add(Me.chkspain)
        Me.GroupBox1.Controls.Add(Me.chkjapan)
        Me.GroupBox1.Controls.Add(Me.chkitaly)
        Me.GroupBox1.Controls.Add(Me.chkgermany)
        Me.GroupBox1.Controls.Add(Me.chkfrance)
        Me.GroupBox1.Controls.Add(Me.chkchina)
        Me.GroupBox1.Controls.Add(Me.chkcanada)
        Me.GroupBox1.Controls.Add(Me.chkaustria)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(637, 86)
        Me.GroupBox1.TabIndex = 32
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Items to display"
        '
        'chkusa
        '
        Me.chkusa.Checked = True
        Me.chkusa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkusa.Image = Global.AmazonInternationalPriceComparator.My.Resources.Resources.usa
        Me.chkusa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkusa.Location = New System.Drawing.Point(450, 58)
        Me.chkusa.Name = "chkusa"
        Me.chkusa.Size = New System.Drawing.Size(113, 22)
        Me.chkusa.TabIndex = 25
        Me.chkusa.Text = "Women"
        Me.chkusa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkusa.UseVisualStyleBackColor = True
        '
        'chkuk
        '
        Me.chkuk.Checked = True
        Me.chkuk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkuk.Image = Global.AmazonInternationalPriceComparator.My.Resources.Resources.uk
        Me.chkuk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkuk.Location = New System.Drawing.Point(346, 58)
        Me.chkuk.Name = "chkuk"
        Me.chkuk.Size = New System.Drawing.Size(113, 22)
        Me.chkuk.TabIndex = 24
        Me.chkuk.Text = "Newsletter"
        Me.chkuk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkuk.UseVisualStyleBackColor = True
        '
        'chkspain
        '
        Me.chkspain.Checked = True
        Me.chkspain.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkspain.Image = Global.AmazonInternationalPriceComparator.My.Resources.Resources.spain
        Me.chkspain.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkspain.Location = New System.Drawing.Point(244, 59)
        Me.chkspain.Name = "chkspain"
        Me.chkspain.Size = New System.Drawing.Size(113, 22)
        Me.chkspain.TabIndex = 23
        Me.chkspain.Text = "Amazon Spain"
        Me.chkspain.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkspain.UseVisualStyleBackColor = True
        '
        'chkjapan
        '
        Me.chkjapan.Checked = True
        Me.chkjapan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkjapan.Image = Global.AmazonInternationalPriceComparator.My.Resources.Resources.japan
        Me.chkjapan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkjapan.Location = New System.Drawing.Point(125, 59)
        Me.chkjapan.Name = "chkjapan"
        Me.chkjapan.Size = New System.Drawing.Size(113, 22)
        Me.chkjapan.TabIndex = 22
        Me.chkjapan.Text = "Amazon Japan"
        Me.chkjapan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkjapan.UseVisualStyleBackColor = True
        '
        'chkitaly
        '
        Me.chkitaly.AutoSize = True
        Me.chkitaly.Checked = True
        Me.chkitaly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkitaly.Image = Global.AmazonInternationalPriceComparator.My.Resources.Resources.italy
        Me.chkitaly.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkitaly.Location = New System.Drawing.Point(6, 59)
        Me.chkitaly.Name = "chkitaly"
        Me.chkitaly.Size = New System.Drawing.Size(75, 20)
        Me.chkitaly.TabIndex = 21
        Me.chkitaly.Text = "Amazon Italy"
        Me.chkitaly.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkitaly.UseVisualStyleBackColor = True
        '
        'chkgermany
        '
        Me.chkgermany.Checked = True
        Me.chkgermany.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkgermany.Image = Global.AmazonInternationalPriceComparator.My.Resources.Resources.germany
        Me.chkgermany.Location = New System.Drawing.Point(450, 22)
        Me.chkgermany.Name = "chkgermany"
        Me.chkgermany.Size = New System.Drawing.Size(113, 22)
        Me.chkgermany.TabIndex = 20
        Me.chkgermany.Text = "Amazon Germany"
        Me.chkgermany.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkgermany.UseVisualStyleBackColor = True
        '
        'chkfrance
        '
        Me.chkfrance.Checked = True
        Me.chkfrance.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkfrance.Image = Global.AmazonInternationalPriceComparator.My.Resources.Resources.france
        Me.chkfrance.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkfrance.Location = New System.Drawing.Point(346, 19)
        Me.chkfrance.Name = "chkfrance"
        Me.chkfrance.Size = New System.Drawing.Size(113, 22)
        Me.chkfrance.TabIndex = 19
        Me.chkfrance.Text = "France"
        Me.chkfrance.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkfrance.UseVisualStyleBackColor = True
        '
        'chkchina
        '
        Me.chkchina.Image = Global.AmazonInternationalPriceComparator.My.Resources.Resources.china
        Me.chkchina.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkchina.Location = New System.Drawing.Point(244, 19)
        Me.chkchina.Name = "chkchina"
        Me.chkchina.Size = New System.Drawing.Size(83, 22)
        Me.chkchina.TabIndex = 18
        Me.chkchina.Text = "Amazon China"
        Me.chkchina.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkchina.UseVisualStyleBackColor = True
        '
        'chkcanada
        '
        Me.chkcanada.Checked = True
        Me.chkcanada.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkcanada.Image = Global.AmazonInternationalPriceComparator.My.Resources.Resources.canada
        Me.chkcanada.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkcanada.Location = New System.Drawing.Point(125, 19)
        Me.chkcanada.Name = "chkcanada"
        Me.chkcanada.Size = New System.Drawing.Size(113, 22)
        Me.chkcanada.TabIndex = 17
        Me.chkcanada.Text = "Amazon Canada"
        Me.chkcanada.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkcanada.UseVisualStyleBackColor = True
        '
        'chkaustria
        '
        Me.chkaustria.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.chkaustria.Checked = True
        Me.chkaustria.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkaustria.Image = Global.AmazonInternationalPriceComparator.My.Resources.Resources.austria
        Me.chkaustria.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkaustria.Location = New System.Drawing.Point(6, 19)
        Me.chkaustria.Name = "chkaustria"
        Me.chkaustria.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkaustria.Size = New System.Drawing.Size(113, 22)
        Me.chkaustria.TabIndex = 16
        Me.chkaustria.Text = "Amazon Au"
        Me.chkaustria.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkaustria.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkaustria.UseVisualStyleBackColor = True
        '
        'btnstart
        '
        Me.btnstart.Location = New System.Drawing.Point(559, 98)
        Me.btnstart.Name = "btnstart"
        Me.btnstart.Size = New System.Drawing.Size(90, 23)
        Me.btnstart.TabIndex = 31
        Me.btnstart.Text = "Search website"
        Me.btnstart.UseVisualStyleBackColor = True
        '
        'cmdconvert
        '
        Me.cmdconvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdconvert.Location = New System.Drawing.Point(234, 392)
        Me.cmdconvert.Name = "cmdconvert"
        Me.cmdconvert.Size = New System.Drawing.Size(75, 23)
        Me.cmdconvert.TabIndex = 30
        Me.cmdconvert.Text = "Convert"
        Me.cmdconvert.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(12, 130)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(637, 246)
        Me.DataGridView1.TabIndex = 29
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 399)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 13)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Convert pagecurrency"
        '
        'cbcurrency
        '
        Me.cbcurrency.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbcurrency.FormattingEnabled = True
        Me.cbcurrency.Items.AddRange(New Object() {"GBP", "EUR", "CAD", "USD", "CNY", "JPY ¥"})
        Me.cbcurrency.Location = New System.Drawing.Point(121, 394)
        Me.cbcurrency.Name = "cbcurrency"
        Me.cbcurrency.Size = New System.Drawing.Size(107, 21)
        Me.cbcurrency.TabIndex = 27
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 103)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Search Link:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 498)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(667, 25)
        Me.ToolStrip1.TabIndex = 25
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(0, 22)
        '
        'txtwebsite
        '
        Me.txtwebsite.Location = New System.Drawing.Point(92, 100)
        Me.txtwebsite.Name = "txtwebsite"
        Me.txtwebsite.Size = New System.Drawing.Size(461, 20)
        Me.txtwebsite.TabIndex = 24
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.btncompare)
        Me.SplitContainer2.Panel1.Controls.Add(Me.btnsearch)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label4)
        Me.SplitContainer2.Panel1.Controls.Add(Me.txttwhattosearchfor)
        Me.SplitContainer2.Panel1.Controls.Add(Me.cbamazon)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label3)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.WebBrowser1)
        Me.SplitContainer2.Size = New System.Drawing.Size(793, 523)
        Me.SplitContainer2.SplitterDistance = 42
        Me.SplitContainer2.TabIndex = 0
        '
        'btncompare
        '
        Me.btncompare.Location = New System.Drawing.Point(528, 5)
        Me.btncompare.Name = "btncompare"
        Me.btncompare.Size = New System.Drawing.Size(75, 23)
        Me.btncompare.TabIndex = 5
        Me.btncompare.Text = StringTable.GetText(277985268)
        Me.btncompare.UseVisualStyleBackColor = True
        '
        'btnsearch
        '
        Me.btnsearch.Location = New System.Drawing.Point(447, 5)
        Me.btnsearch.Name = "btnsearch"
        Me.btnsearch.Size = New System.Drawing.Size(75, 23)
        Me.btnsearch.TabIndex = 4
        Me.btnsearch.Text = "Start"
        Me.btnsearch.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(200, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(19, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "For"
        '
        'txttwhattosearchfor
        '
        Me.txttwhattosearchfor.Location = New System.Drawing.Point(225, 7)
        Me.txttwhattosearchfor.Name = "txttwhattosearchfor"
        Me.txttwhattosearchfor.Size = New System.Drawing.Size(216, 20)
        Me.txttwhattosearchfor.TabIndex = 2
        '
        'cbamazon
        '
        Me.cbamazon.FormattingEnabled = True
        Me.cbamazon.Items.AddRange(New Object() {"Amazon.com", "Amazon.co.uk", "Amazon.ca", "Amazon.coma.br", "Amazon.cn", "Amazon.fr", "Amazon.de", "Amazon.in", "Amazon.co.jp", "Amazon.it"})
        Me.cbamazon.Location = New System.Drawing.Point(73, 7)
        Me.cbamazon.Name = "cbamazon"
        Me.cbamazon.Size = New System.Drawing.Size(121, 21)
        Me.cbamazon.TabIndex = 1
        Me.cbamazon.Text = "Amazon.it"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Website:"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.Size = New System.Drawing.Size(793, 477)
        Me.WebBrowser1.TabIndex = 0
        Me.WebBrowser1.Url = New System.Uri("http://www.amazon.co.uk", System.UriKind.Absolute)
        '
        'Timer1
        '
        '
        'tmrupdate
        '
        Me.tmrupdate.Interval = 1000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1464, 523)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Amazon International Price Comparator"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkusa As System.Windows.Forms.CheckBox
    Friend WithEvents chkuk As System.Windows.Forms.CheckBox
    Friend WithEvents chkspain As System.Windows.Forms.CheckBox
    Friend WithEvents chkjapan As System.Windows.Forms.CheckBox
    Friend WithEvents chkitaly As System.Windows.Forms.CheckBox
    Friend WithEvents chkgermany As System.Windows.Forms.CheckBox
    Friend WithEvents chkfrance As System.Windows.Forms.CheckBox
    Friend WithEvents chkchina As System.Windows.Forms.CheckBox
    Friend WithEvents chkcanada As System.Windows.Forms.CheckBox
    Friend WithEvents chkaustria As System.Windows.Forms.CheckBox
    Friend WithEvents btnstart As System.Windows.Forms.Button
    Friend WithEvents cmdconvert As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbcurrency As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtwebsite As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents cbamazon As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txttwhattosearchfor As System.Windows.Forms.TextBox
    Friend WithEvents btnsearch As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbdefault As System.Windows.Forms.RadioButton
    Friend WithEvents rbinternal As System.Windows.Forms.RadioButton
    Friend WithEvents btncompare As System.Windows.Forms.Button
    Friend WithEvents tmrupdate As System.Windows.Forms.Timer

End Class
