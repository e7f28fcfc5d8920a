<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class IFCInspektor
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IFCInspektor))
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.imgBtns = New System.Windows.Forms.ImageList(Me.components)
        Me.timPropRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.tabcMain = New System.Windows.Forms.TabControl()
        Me.tabpIfcSearch = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.cmdViewModeInspekt = New System.Windows.Forms.Button()
        Me.dgfbIfcFilter = New TORTERIO.DataGridFilterBox()
        Me.dgvIfcElements = New System.Windows.Forms.DataGridView()
        Me.colVisible = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colClass = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNameLong = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colParent = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGlobalId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFill = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsIfcElements = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiHideElements = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUnHideElements = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridFilterBox1 = New TORTERIO.DataGridFilterBox()
        Me.dgvIfcProperties = New System.Windows.Forms.DataGridView()
        Me.colCategory = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPropName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPropValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPropFill = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabIfcClasses = New System.Windows.Forms.TabPage()
        Me.cmdIfcRefreshView = New System.Windows.Forms.Button()
        Me.dgvIfcClasses = New System.Windows.Forms.DataGridView()
        Me.colIfcClassVisible = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colIfcClassName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIfcClassColor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmnuIfcClass = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuIfcClassCheckSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIfcClassUnCheckSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabpIfcStyles = New System.Windows.Forms.TabPage()
        Me.cmdRefreshIFCView = New System.Windows.Forms.Button()
        Me.dgvIfcStyles = New System.Windows.Forms.DataGridView()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colIfcStyleId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIfcStyleName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIfcStyleColor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIfcStyleColorNew = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmnuIfcStyles = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSetColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResetColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cbSelectionSync = New System.Windows.Forms.CheckBox()
        Me.cbShowSpaces = New System.Windows.Forms.CheckBox()
        Me.hlp = New TORTERIO.BLL.TORTERIOHelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkTransparentMode = New System.Windows.Forms.CheckBox()
        Me.tabcMain.SuspendLayout()
        Me.tabpIfcSearch.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgvIfcElements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsIfcElements.SuspendLayout()
        CType(Me.dgvIfcProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabIfcClasses.SuspendLayout()
        CType(Me.dgvIfcClasses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnuIfcClass.SuspendLayout()
        Me.tabpIfcStyles.SuspendLayout()
        CType(Me.dgvIfcStyles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnuIfcStyles.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgBtns
        '
        Me.imgBtns.ImageStream = CType(resources.GetObject("imgBtns.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgBtns.TransparentColor = System.Drawing.Color.White
        Me.imgBtns.Images.SetKeyName(0, "Suchen.bmp")
        '
        'timPropRefresh
        '
        Me.timPropRefresh.Interval = 200
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Image = CType(resources.GetObject("cmdHelp.Image"), System.Drawing.Image)
        Me.cmdHelp.Location = New System.Drawing.Point(850, 5)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(31, 23)
        Me.cmdHelp.TabIndex = 1
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'tabcMain
        '
        Me.tabcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabcMain.Controls.Add(Me.tabpIfcSearch)
        Me.tabcMain.Controls.Add(Me.tabIfcClasses)
        Me.tabcMain.Controls.Add(Me.tabpIfcStyles)
        Me.tabcMain.Location = New System.Drawing.Point(3, 34)
        Me.tabcMain.Name = "tabcMain"
        Me.tabcMain.SelectedIndex = 0
        Me.tabcMain.Size = New System.Drawing.Size(882, 651)
        Me.tabcMain.TabIndex = 18
        '
        'tabpIfcSearch
        '
        Me.tabpIfcSearch.Controls.Add(Me.SplitContainer1)
        Me.tabpIfcSearch.Location = New System.Drawing.Point(4, 22)
        Me.tabpIfcSearch.Name = "tabpIfcSearch"
        Me.tabpIfcSearch.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpIfcSearch.Size = New System.Drawing.Size(874, 625)
        Me.tabpIfcSearch.TabIndex = 1
        Me.tabpIfcSearch.Text = "Elemente"
        Me.tabpIfcSearch.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdViewModeInspekt)
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgfbIfcFilter)
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgvIfcElements)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGridFilterBox1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvIfcProperties)
        Me.SplitContainer1.Size = New System.Drawing.Size(868, 619)
        Me.SplitContainer1.SplitterDistance = 289
        Me.SplitContainer1.TabIndex = 0
        '
        'cmdViewModeInspekt
        '
        Me.cmdViewModeInspekt.Image = CType(resources.GetObject("cmdViewModeInspekt.Image"), System.Drawing.Image)
        Me.cmdViewModeInspekt.Location = New System.Drawing.Point(3, 3)
        Me.cmdViewModeInspekt.Name = "cmdViewModeInspekt"
        Me.cmdViewModeInspekt.Size = New System.Drawing.Size(31, 23)
        Me.cmdViewModeInspekt.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmdViewModeInspekt, "Ansichtsmodus Inspizieren")
        Me.cmdViewModeInspekt.UseVisualStyleBackColor = True
        '
        'dgfbIfcFilter
        '
        Me.dgfbIfcFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgfbIfcFilter.Datagrid = Me.dgvIfcElements
        Me.dgfbIfcFilter.ExcludeColumns = New String(-1) {}
        Me.dgfbIfcFilter.FilterDelay = 500
        Me.dgfbIfcFilter.FilterLabel = Nothing
        Me.dgfbIfcFilter.FilterPrefix = Nothing
        Me.dgfbIfcFilter.FilterPrefixOr = False
        Me.dgfbIfcFilter.Location = New System.Drawing.Point(668, 3)
        Me.dgfbIfcFilter.ManualFilter = Nothing
        Me.dgfbIfcFilter.ManualFilterOr = False
        Me.dgfbIfcFilter.MinimumSize = New System.Drawing.Size(0, 22)
        Me.dgfbIfcFilter.Name = "dgfbIfcFilter"
        Me.dgfbIfcFilter.SetFiltertext = ""
        Me.dgfbIfcFilter.Size = New System.Drawing.Size(197, 22)
        Me.dgfbIfcFilter.TabIndex = 1
        '
        'dgvIfcElements
        '
        Me.dgvIfcElements.AllowUserToAddRows = False
        Me.dgvIfcElements.AllowUserToDeleteRows = False
        Me.dgvIfcElements.AllowUserToResizeRows = False
        Me.dgvIfcElements.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvIfcElements.BackgroundColor = System.Drawing.Color.White
        Me.dgvIfcElements.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvIfcElements.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colVisible, Me.colClass, Me.colName, Me.colNameLong, Me.colParent, Me.colGlobalId, Me.colFill})
        Me.dgvIfcElements.ContextMenuStrip = Me.cmsIfcElements
        Me.dgvIfcElements.Location = New System.Drawing.Point(3, 31)
        Me.dgvIfcElements.Name = "dgvIfcElements"
        Me.dgvIfcElements.RowHeadersVisible = False
        Me.dgvIfcElements.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvIfcElements.Size = New System.Drawing.Size(862, 255)
        Me.dgvIfcElements.TabIndex = 0
        '
        'colVisible
        '
        Me.colVisible.DataPropertyName = "Visible"
        Me.colVisible.HeaderText = "Sichtbar"
        Me.colVisible.Name = "colVisible"
        Me.colVisible.Width = 50
        '
        'colClass
        '
        Me.colClass.DataPropertyName = "Class"
        Me.colClass.HeaderText = "Klasse"
        Me.colClass.Name = "colClass"
        Me.colClass.ReadOnly = True
        Me.colClass.Width = 150
        '
        'colName
        '
        Me.colName.DataPropertyName = "NameIntended"
        Me.colName.HeaderText = "Name"
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        Me.colName.Width = 150
        '
        'colNameLong
        '
        Me.colNameLong.DataPropertyName = "NameLong"
        Me.colNameLong.HeaderText = "Beschreibung"
        Me.colNameLong.Name = "colNameLong"
        Me.colNameLong.ReadOnly = True
        Me.colNameLong.Width = 150
        '
        'colParent
        '
        Me.colParent.DataPropertyName = "ParentName"
        Me.colParent.HeaderText = "Übergeordnet"
        Me.colParent.Name = "colParent"
        Me.colParent.ReadOnly = True
        Me.colParent.Width = 130
        '
        'colGlobalId
        '
        Me.colGlobalId.DataPropertyName = "GlobalID"
        Me.colGlobalId.HeaderText = "GlobalID"
        Me.colGlobalId.Name = "colGlobalId"
        Me.colGlobalId.ReadOnly = True
        Me.colGlobalId.Width = 150
        '
        'colFill
        '
        Me.colFill.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colFill.HeaderText = ""
        Me.colFill.Name = "colFill"
        '
        'cmsIfcElements
        '
        Me.cmsIfcElements.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHideElements, Me.tsmiUnHideElements})
        Me.cmsIfcElements.Name = "cmsIfcElements"
        Me.cmsIfcElements.Size = New System.Drawing.Size(183, 48)
        '
        'tsmiHideElements
        '
        Me.tsmiHideElements.Name = "tsmiHideElements"
        Me.tsmiHideElements.Size = New System.Drawing.Size(182, 22)
        Me.tsmiHideElements.Text = "Elemente verstecken"
        '
        'tsmiUnHideElements
        '
        Me.tsmiUnHideElements.Name = "tsmiUnHideElements"
        Me.tsmiUnHideElements.Size = New System.Drawing.Size(182, 22)
        Me.tsmiUnHideElements.Text = "Elemente anzeigen"
        '
        'DataGridFilterBox1
        '
        Me.DataGridFilterBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridFilterBox1.Datagrid = Me.dgvIfcProperties
        Me.DataGridFilterBox1.ExcludeColumns = New String(-1) {}
        Me.DataGridFilterBox1.FilterDelay = 500
        Me.DataGridFilterBox1.FilterLabel = Nothing
        Me.DataGridFilterBox1.FilterPrefix = Nothing
        Me.DataGridFilterBox1.FilterPrefixOr = False
        Me.DataGridFilterBox1.Location = New System.Drawing.Point(668, 3)
        Me.DataGridFilterBox1.ManualFilter = Nothing
        Me.DataGridFilterBox1.ManualFilterOr = False
        Me.DataGridFilterBox1.MinimumSize = New System.Drawing.Size(0, 22)
        Me.DataGridFilterBox1.Name = "DataGridFilterBox1"
        Me.DataGridFilterBox1.SetFiltertext = ""
        Me.DataGridFilterBox1.Size = New System.Drawing.Size(197, 22)
        Me.DataGridFilterBox1.TabIndex = 2
        '
        'dgvIfcProperties
        '
        Me.dgvIfcProperties.AllowUserToAddRows = False
        Me.dgvIfcProperties.AllowUserToDeleteRows = False
        Me.dgvIfcProperties.AllowUserToResizeRows = False
        Me.dgvIfcProperties.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvIfcProperties.BackgroundColor = System.Drawing.Color.White
        Me.dgvIfcProperties.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvIfcProperties.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCategory, Me.colPropName, Me.colPropValue, Me.colPropFill})
        Me.dgvIfcProperties.Location = New System.Drawing.Point(0, 31)
        Me.dgvIfcProperties.Name = "dgvIfcProperties"
        Me.dgvIfcProperties.ReadOnly = True
        Me.dgvIfcProperties.RowHeadersVisible = False
        Me.dgvIfcProperties.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvIfcProperties.Size = New System.Drawing.Size(868, 295)
        Me.dgvIfcProperties.TabIndex = 2
        '
        'colCategory
        '
        Me.colCategory.DataPropertyName = "Category"
        Me.colCategory.HeaderText = "Kategorie"
        Me.colCategory.Name = "colCategory"
        Me.colCategory.ReadOnly = True
        Me.colCategory.Width = 150
        '
        'colPropName
        '
        Me.colPropName.DataPropertyName = "Name"
        Me.colPropName.HeaderText = "Name"
        Me.colPropName.Name = "colPropName"
        Me.colPropName.ReadOnly = True
        Me.colPropName.Width = 150
        '
        'colPropValue
        '
        Me.colPropValue.DataPropertyName = "Value"
        Me.colPropValue.HeaderText = "Wert"
        Me.colPropValue.Name = "colPropValue"
        Me.colPropValue.ReadOnly = True
        Me.colPropValue.Width = 150
        '
        'colPropFill
        '
        Me.colPropFill.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colPropFill.HeaderText = ""
        Me.colPropFill.Name = "colPropFill"
        Me.colPropFill.ReadOnly = True
        '
        'tabIfcClasses
        '
        Me.tabIfcClasses.Controls.Add(Me.cmdIfcRefreshView)
        Me.tabIfcClasses.Controls.Add(Me.dgvIfcClasses)
        Me.tabIfcClasses.Location = New System.Drawing.Point(4, 22)
        Me.tabIfcClasses.Name = "tabIfcClasses"
        Me.tabIfcClasses.Size = New System.Drawing.Size(874, 625)
        Me.tabIfcClasses.TabIndex = 3
        Me.tabIfcClasses.Text = "Klassen"
        Me.tabIfcClasses.UseVisualStyleBackColor = True
        '
        'cmdIfcRefreshView
        '
        Me.cmdIfcRefreshView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdIfcRefreshView.Location = New System.Drawing.Point(796, 599)
        Me.cmdIfcRefreshView.Name = "cmdIfcRefreshView"
        Me.cmdIfcRefreshView.Size = New System.Drawing.Size(75, 23)
        Me.cmdIfcRefreshView.TabIndex = 21
        Me.cmdIfcRefreshView.Text = "Aktualisieren"
        Me.cmdIfcRefreshView.UseVisualStyleBackColor = True
        '
        'dgvIfcClasses
        '
        Me.dgvIfcClasses.AllowUserToAddRows = False
        Me.dgvIfcClasses.AllowUserToDeleteRows = False
        Me.dgvIfcClasses.AllowUserToResizeRows = False
        Me.dgvIfcClasses.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvIfcClasses.BackgroundColor = System.Drawing.Color.White
        Me.dgvIfcClasses.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvIfcClasses.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colIfcClassVisible, Me.colIfcClassName, Me.colIfcClassColor, Me.DataGridViewTextBoxColumn6})
        Me.dgvIfcClasses.ContextMenuStrip = Me.cmnuIfcClass
        Me.dgvIfcClasses.Location = New System.Drawing.Point(3, 3)
        Me.dgvIfcClasses.Name = "dgvIfcClasses"
        Me.dgvIfcClasses.RowHeadersVisible = False
        Me.dgvIfcClasses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvIfcClasses.Size = New System.Drawing.Size(868, 590)
        Me.dgvIfcClasses.TabIndex = 2
        '
        'colIfcClassVisible
        '
        Me.colIfcClassVisible.DataPropertyName = "Visible"
        Me.colIfcClassVisible.HeaderText = "Sichtbar"
        Me.colIfcClassVisible.Name = "colIfcClassVisible"
        Me.colIfcClassVisible.Width = 50
        '
        'colIfcClassName
        '
        Me.colIfcClassName.DataPropertyName = "Name"
        Me.colIfcClassName.HeaderText = "Name"
        Me.colIfcClassName.Name = "colIfcClassName"
        Me.colIfcClassName.ReadOnly = True
        Me.colIfcClassName.Width = 150
        '
        'colIfcClassColor
        '
        Me.colIfcClassColor.DataPropertyName = "Color"
        Me.colIfcClassColor.HeaderText = "Farbe"
        Me.colIfcClassColor.Name = "colIfcClassColor"
        Me.colIfcClassColor.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn6.HeaderText = ""
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        '
        'cmnuIfcClass
        '
        Me.cmnuIfcClass.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIfcClassCheckSelected, Me.mnuIfcClassUnCheckSelected})
        Me.cmnuIfcClass.Name = "cmnuIfcClass"
        Me.cmnuIfcClass.Size = New System.Drawing.Size(189, 48)
        '
        'mnuIfcClassCheckSelected
        '
        Me.mnuIfcClassCheckSelected.Name = "mnuIfcClassCheckSelected"
        Me.mnuIfcClassCheckSelected.Size = New System.Drawing.Size(188, 22)
        Me.mnuIfcClassCheckSelected.Text = "Markierte anzeigen"
        '
        'mnuIfcClassUnCheckSelected
        '
        Me.mnuIfcClassUnCheckSelected.Name = "mnuIfcClassUnCheckSelected"
        Me.mnuIfcClassUnCheckSelected.Size = New System.Drawing.Size(188, 22)
        Me.mnuIfcClassUnCheckSelected.Text = "Markierte ausblenden"
        '
        'tabpIfcStyles
        '
        Me.tabpIfcStyles.Controls.Add(Me.chkTransparentMode)
        Me.tabpIfcStyles.Controls.Add(Me.cmdRefreshIFCView)
        Me.tabpIfcStyles.Controls.Add(Me.dgvIfcStyles)
        Me.tabpIfcStyles.Location = New System.Drawing.Point(4, 22)
        Me.tabpIfcStyles.Name = "tabpIfcStyles"
        Me.tabpIfcStyles.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpIfcStyles.Size = New System.Drawing.Size(874, 625)
        Me.tabpIfcStyles.TabIndex = 2
        Me.tabpIfcStyles.Text = "Stile"
        Me.tabpIfcStyles.UseVisualStyleBackColor = True
        '
        'cmdRefreshIFCView
        '
        Me.cmdRefreshIFCView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefreshIFCView.Location = New System.Drawing.Point(793, 596)
        Me.cmdRefreshIFCView.Name = "cmdRefreshIFCView"
        Me.cmdRefreshIFCView.Size = New System.Drawing.Size(75, 23)
        Me.cmdRefreshIFCView.TabIndex = 20
        Me.cmdRefreshIFCView.Text = "Aktualisieren"
        Me.cmdRefreshIFCView.UseVisualStyleBackColor = True
        '
        'dgvIfcStyles
        '
        Me.dgvIfcStyles.AllowUserToAddRows = False
        Me.dgvIfcStyles.AllowUserToDeleteRows = False
        Me.dgvIfcStyles.AllowUserToResizeRows = False
        Me.dgvIfcStyles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvIfcStyles.BackgroundColor = System.Drawing.Color.White
        Me.dgvIfcStyles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvIfcStyles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn1, Me.colIfcStyleId, Me.colIfcStyleName, Me.colIfcStyleColor, Me.colIfcStyleColorNew, Me.DataGridViewTextBoxColumn5})
        Me.dgvIfcStyles.ContextMenuStrip = Me.cmnuIfcStyles
        Me.dgvIfcStyles.Location = New System.Drawing.Point(3, 29)
        Me.dgvIfcStyles.Name = "dgvIfcStyles"
        Me.dgvIfcStyles.RowHeadersVisible = False
        Me.dgvIfcStyles.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvIfcStyles.Size = New System.Drawing.Size(868, 561)
        Me.dgvIfcStyles.TabIndex = 1
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.DataPropertyName = "Visible"
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Sichtbar"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Width = 50
        '
        'colIfcStyleId
        '
        Me.colIfcStyleId.DataPropertyName = "StyleId"
        Me.colIfcStyleId.HeaderText = "StyleId"
        Me.colIfcStyleId.Name = "colIfcStyleId"
        Me.colIfcStyleId.ReadOnly = True
        Me.colIfcStyleId.Width = 150
        '
        'colIfcStyleName
        '
        Me.colIfcStyleName.DataPropertyName = "Name"
        Me.colIfcStyleName.HeaderText = "Name"
        Me.colIfcStyleName.Name = "colIfcStyleName"
        Me.colIfcStyleName.ReadOnly = True
        Me.colIfcStyleName.Width = 150
        '
        'colIfcStyleColor
        '
        Me.colIfcStyleColor.DataPropertyName = "Color"
        Me.colIfcStyleColor.HeaderText = "Farbe"
        Me.colIfcStyleColor.Name = "colIfcStyleColor"
        Me.colIfcStyleColor.ReadOnly = True
        '
        'colIfcStyleColorNew
        '
        Me.colIfcStyleColorNew.DataPropertyName = "ColorNew"
        Me.colIfcStyleColorNew.HeaderText = "Farbe Neu"
        Me.colIfcStyleColorNew.Name = "colIfcStyleColorNew"
        Me.colIfcStyleColorNew.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn5.HeaderText = ""
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'cmnuIfcStyles
        '
        Me.cmnuIfcStyles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetColor, Me.mnuResetColor})
        Me.cmnuIfcStyles.Name = "cmnuIfcStyles"
        Me.cmnuIfcStyles.Size = New System.Drawing.Size(148, 48)
        '
        'mnuSetColor
        '
        Me.mnuSetColor.Name = "mnuSetColor"
        Me.mnuSetColor.Size = New System.Drawing.Size(147, 22)
        Me.mnuSetColor.Text = "Farbe setzen"
        '
        'mnuResetColor
        '
        Me.mnuResetColor.Name = "mnuResetColor"
        Me.mnuResetColor.Size = New System.Drawing.Size(147, 22)
        Me.mnuResetColor.Text = "Farbe löschen"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me.cbSelectionSync)
        Me.FlowLayoutPanel1.Controls.Add(Me.cbShowSpaces)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 6)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(844, 22)
        Me.FlowLayoutPanel1.TabIndex = 4
        '
        'cbSelectionSync
        '
        Me.cbSelectionSync.AutoSize = True
        Me.cbSelectionSync.Location = New System.Drawing.Point(3, 3)
        Me.cbSelectionSync.Name = "cbSelectionSync"
        Me.cbSelectionSync.Size = New System.Drawing.Size(142, 17)
        Me.cbSelectionSync.TabIndex = 3
        Me.cbSelectionSync.Text = "Grafische Auswahl sync."
        Me.cbSelectionSync.UseVisualStyleBackColor = True
        '
        'cbShowSpaces
        '
        Me.cbShowSpaces.AutoSize = True
        Me.cbShowSpaces.Location = New System.Drawing.Point(151, 3)
        Me.cbShowSpaces.Name = "cbShowSpaces"
        Me.cbShowSpaces.Size = New System.Drawing.Size(106, 17)
        Me.cbShowSpaces.TabIndex = 2
        Me.cbShowSpaces.Text = "Räume anzeigen"
        Me.cbShowSpaces.UseVisualStyleBackColor = True
        '
        'chkTransparentMode
        '
        Me.chkTransparentMode.AutoSize = True
        Me.chkTransparentMode.Location = New System.Drawing.Point(6, 6)
        Me.chkTransparentMode.Name = "chkTransparentMode"
        Me.chkTransparentMode.Size = New System.Drawing.Size(152, 17)
        Me.chkTransparentMode.TabIndex = 21
        Me.chkTransparentMode.Text = "Alles transparent darstellen"
        Me.chkTransparentMode.UseVisualStyleBackColor = True
        '
        'IFCInspektor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.tabcMain)
        Me.Controls.Add(Me.cmdHelp)
        Me.Name = "IFCInspektor"
        Me.Size = New System.Drawing.Size(888, 685)
        Me.tabcMain.ResumeLayout(False)
        Me.tabpIfcSearch.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgvIfcElements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsIfcElements.ResumeLayout(False)
        CType(Me.dgvIfcProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabIfcClasses.ResumeLayout(False)
        CType(Me.dgvIfcClasses, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnuIfcClass.ResumeLayout(False)
        Me.tabpIfcStyles.ResumeLayout(False)
        Me.tabpIfcStyles.PerformLayout()
        CType(Me.dgvIfcStyles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnuIfcStyles.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents timPropRefresh As System.Windows.Forms.Timer
    Friend WithEvents imgBtns As System.Windows.Forms.ImageList
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents tabcMain As TabControl
    Friend WithEvents tabpIfcSearch As TabPage
    Friend WithEvents hlp As TORTERIO.BLL.TORTERIOHelpProvider
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents dgfbIfcFilter As TORTERIO.DataGridFilterBox
    Friend WithEvents dgvIfcElements As DataGridView
    Friend WithEvents dgvIfcProperties As DataGridView
    Friend WithEvents DataGridFilterBox1 As TORTERIO.DataGridFilterBox
    Friend WithEvents colCategory As DataGridViewTextBoxColumn
    Friend WithEvents colPropName As DataGridViewTextBoxColumn
    Friend WithEvents colPropValue As DataGridViewTextBoxColumn
    Friend WithEvents colPropFill As DataGridViewTextBoxColumn
    Friend WithEvents cbShowSpaces As CheckBox
    Friend WithEvents cmsIfcElements As ContextMenuStrip
    Friend WithEvents tsmiHideElements As ToolStripMenuItem
    Friend WithEvents tsmiUnHideElements As ToolStripMenuItem
    Friend WithEvents cbSelectionSync As CheckBox
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents tabpIfcStyles As TabPage
    Friend WithEvents dgvIfcStyles As DataGridView
    Friend WithEvents cmnuIfcStyles As ContextMenuStrip
    Friend WithEvents mnuSetColor As ToolStripMenuItem
    Friend WithEvents mnuResetColor As ToolStripMenuItem
    Friend WithEvents DataGridViewCheckBoxColumn1 As DataGridViewCheckBoxColumn
    Friend WithEvents colIfcStyleId As DataGridViewTextBoxColumn
    Friend WithEvents colIfcStyleName As DataGridViewTextBoxColumn
    Friend WithEvents colIfcStyleColor As DataGridViewTextBoxColumn
    Friend WithEvents colIfcStyleColorNew As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents cmdRefreshIFCView As Button
    Friend WithEvents colVisible As DataGridViewCheckBoxColumn
    Friend WithEvents colClass As DataGridViewTextBoxColumn
    Friend WithEvents colName As DataGridViewTextBoxColumn
    Friend WithEvents colNameLong As DataGridViewTextBoxColumn
    Friend WithEvents colParent As DataGridViewTextBoxColumn
    Friend WithEvents colGlobalId As DataGridViewTextBoxColumn
    Friend WithEvents colFill As DataGridViewTextBoxColumn
    Friend WithEvents tabIfcClasses As TabPage
    Friend WithEvents dgvIfcClasses As DataGridView
    Friend WithEvents colIfcClassVisible As DataGridViewCheckBoxColumn
    Friend WithEvents colIfcClassName As DataGridViewTextBoxColumn
    Friend WithEvents colIfcClassColor As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents cmdIfcRefreshView As Button
    Friend WithEvents cmnuIfcClass As ContextMenuStrip
    Friend WithEvents mnuIfcClassCheckSelected As ToolStripMenuItem
    Friend WithEvents mnuIfcClassUnCheckSelected As ToolStripMenuItem
    Friend WithEvents cmdViewModeInspekt As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents chkTransparentMode As CheckBox
End Class
