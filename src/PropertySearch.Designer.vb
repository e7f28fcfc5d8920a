<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PropertySearch
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PropertySearch))
        Me.cmdLoadCollectedValues = New System.Windows.Forms.Button
        Me.cmbCategory = New System.Windows.Forms.ComboBox
        Me.cmbProperties = New System.Windows.Forms.ComboBox
        Me.lblCategory = New System.Windows.Forms.Label
        Me.lblPropertyName = New System.Windows.Forms.Label
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.imgBtns = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkSelectZoom = New System.Windows.Forms.CheckBox
        Me.chkMarkFound = New System.Windows.Forms.CheckBox
        Me.cmdZoomOn = New System.Windows.Forms.Button
        Me.lstFound = New System.Windows.Forms.ListView
        Me.colRKVId = New System.Windows.Forms.ColumnHeader
        Me.colValue = New System.Windows.Forms.ColumnHeader
        Me.colValue2 = New System.Windows.Forms.ColumnHeader
        Me.cmnuFoundList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuElementList = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMarkSelected = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomSelected = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCancel = New System.Windows.Forms.ToolStripMenuItem
        Me.lblFoundElements = New System.Windows.Forms.Label
        Me.timPropRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.cmbValue = New System.Windows.Forms.ComboBox
        Me.lblValue = New System.Windows.Forms.Label
        Me.chkWert2 = New System.Windows.Forms.CheckBox
        Me.cmbProperty2 = New System.Windows.Forms.ComboBox
        Me.cmbCategory2 = New System.Windows.Forms.ComboBox
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.tabcMain = New System.Windows.Forms.TabControl
        Me.tabpPropertySearch = New System.Windows.Forms.TabPage
        Me.cmsIfcElements = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiHideElements = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiUnHideElements = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuIfcStyles = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSetColor = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuResetColor = New System.Windows.Forms.ToolStripMenuItem
        Me.hlp = New TORTERIO.BLL.TORTERIOHelpProvider
        Me.Panel1.SuspendLayout()
        Me.cmnuFoundList.SuspendLayout()
        Me.tabcMain.SuspendLayout()
        Me.tabpPropertySearch.SuspendLayout()
        Me.cmsIfcElements.SuspendLayout()
        Me.cmnuIfcStyles.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdLoadCollectedValues
        '
        Me.cmdLoadCollectedValues.Location = New System.Drawing.Point(3, 4)
        Me.cmdLoadCollectedValues.Name = "cmdLoadCollectedValues"
        Me.cmdLoadCollectedValues.Size = New System.Drawing.Size(173, 24)
        Me.cmdLoadCollectedValues.TabIndex = 0
        Me.cmdLoadCollectedValues.Text = "Gesammelte Werte laden..."
        Me.cmdLoadCollectedValues.UseVisualStyleBackColor = True
        '
        'cmbCategory
        '
        Me.cmbCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategory.Enabled = False
        Me.cmbCategory.FormattingEnabled = True
        Me.hlp.SetHelpKeyword(Me.cmbCategory, "eigenschaftensuchebeschreibung")
        Me.hlp.SetHelpNavigator(Me.cmbCategory, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmbCategory.Location = New System.Drawing.Point(80, 6)
        Me.cmbCategory.Name = "cmbCategory"
        Me.hlp.SetShowHelp(Me.cmbCategory, True)
        Me.cmbCategory.Size = New System.Drawing.Size(788, 21)
        Me.cmbCategory.TabIndex = 2
        '
        'cmbProperties
        '
        Me.cmbProperties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbProperties.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProperties.Enabled = False
        Me.cmbProperties.FormattingEnabled = True
        Me.hlp.SetHelpKeyword(Me.cmbProperties, "eigenschaftensuchebeschreibung")
        Me.hlp.SetHelpNavigator(Me.cmbProperties, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmbProperties.Location = New System.Drawing.Point(80, 33)
        Me.cmbProperties.Name = "cmbProperties"
        Me.hlp.SetShowHelp(Me.cmbProperties, True)
        Me.cmbProperties.Size = New System.Drawing.Size(788, 21)
        Me.cmbProperties.TabIndex = 3
        '
        'lblCategory
        '
        Me.lblCategory.AutoSize = True
        Me.lblCategory.Location = New System.Drawing.Point(6, 9)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(52, 13)
        Me.lblCategory.TabIndex = 5
        Me.lblCategory.Text = "Kategorie"
        '
        'lblPropertyName
        '
        Me.lblPropertyName.AutoSize = True
        Me.lblPropertyName.Location = New System.Drawing.Point(6, 36)
        Me.lblPropertyName.Name = "lblPropertyName"
        Me.lblPropertyName.Size = New System.Drawing.Size(63, 13)
        Me.lblPropertyName.TabIndex = 6
        Me.lblPropertyName.Text = "Eigenschaft"
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.Enabled = False
        Me.hlp.SetHelpKeyword(Me.cmdSearch, "eigenschaftensuchestartsuche")
        Me.hlp.SetHelpNavigator(Me.cmdSearch, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmdSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearch.ImageKey = "Suchen.bmp"
        Me.cmdSearch.ImageList = Me.imgBtns
        Me.cmdSearch.Location = New System.Drawing.Point(777, 141)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Padding = New System.Windows.Forms.Padding(0, 0, 7, 0)
        Me.hlp.SetShowHelp(Me.cmdSearch, True)
        Me.cmdSearch.Size = New System.Drawing.Size(88, 24)
        Me.cmdSearch.TabIndex = 7
        Me.cmdSearch.Text = "Suchen..."
        Me.cmdSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'imgBtns
        '
        Me.imgBtns.ImageStream = CType(resources.GetObject("imgBtns.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgBtns.TransparentColor = System.Drawing.Color.White
        Me.imgBtns.Images.SetKeyName(0, "Suchen.bmp")
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.chkSelectZoom)
        Me.Panel1.Controls.Add(Me.chkMarkFound)
        Me.Panel1.Controls.Add(Me.cmdZoomOn)
        Me.Panel1.Controls.Add(Me.lstFound)
        Me.Panel1.Controls.Add(Me.lblFoundElements)
        Me.Panel1.Location = New System.Drawing.Point(3, 171)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(865, 451)
        Me.Panel1.TabIndex = 17
        '
        'chkSelectZoom
        '
        Me.chkSelectZoom.AutoSize = True
        Me.hlp.SetHelpKeyword(Me.chkSelectZoom, "eigenschaftensuchezoomauf")
        Me.hlp.SetHelpNavigator(Me.chkSelectZoom, System.Windows.Forms.HelpNavigator.Topic)
        Me.chkSelectZoom.Location = New System.Drawing.Point(3, 51)
        Me.chkSelectZoom.Margin = New System.Windows.Forms.Padding(1)
        Me.chkSelectZoom.Name = "chkSelectZoom"
        Me.hlp.SetShowHelp(Me.chkSelectZoom, True)
        Me.chkSelectZoom.Size = New System.Drawing.Size(193, 17)
        Me.chkSelectZoom.TabIndex = 1
        Me.chkSelectZoom.Text = "Elemente markieren bei Zoom auf..."
        Me.chkSelectZoom.UseVisualStyleBackColor = True
        '
        'chkMarkFound
        '
        Me.chkMarkFound.AutoSize = True
        Me.hlp.SetHelpKeyword(Me.chkMarkFound, "eigenschaftensucheelementmarkieren")
        Me.hlp.SetHelpNavigator(Me.chkMarkFound, System.Windows.Forms.HelpNavigator.Topic)
        Me.chkMarkFound.Location = New System.Drawing.Point(3, 32)
        Me.chkMarkFound.Margin = New System.Windows.Forms.Padding(1)
        Me.chkMarkFound.Name = "chkMarkFound"
        Me.hlp.SetShowHelp(Me.chkMarkFound, True)
        Me.chkMarkFound.Size = New System.Drawing.Size(119, 17)
        Me.chkMarkFound.TabIndex = 0
        Me.chkMarkFound.Text = "Elemente markieren"
        Me.chkMarkFound.UseVisualStyleBackColor = True
        '
        'cmdZoomOn
        '
        Me.cmdZoomOn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hlp.SetHelpKeyword(Me.cmdZoomOn, "eigenschaftensuchezoomauf")
        Me.hlp.SetHelpNavigator(Me.cmdZoomOn, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmdZoomOn.Location = New System.Drawing.Point(777, 41)
        Me.cmdZoomOn.Name = "cmdZoomOn"
        Me.hlp.SetShowHelp(Me.cmdZoomOn, True)
        Me.cmdZoomOn.Size = New System.Drawing.Size(85, 24)
        Me.cmdZoomOn.TabIndex = 2
        Me.cmdZoomOn.Text = "Zoom auf..."
        Me.cmdZoomOn.UseVisualStyleBackColor = True
        '
        'lstFound
        '
        Me.lstFound.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFound.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colRKVId, Me.colValue, Me.colValue2})
        Me.lstFound.ContextMenuStrip = Me.cmnuFoundList
        Me.lstFound.FullRowSelect = True
        Me.lstFound.HideSelection = False
        Me.lstFound.Location = New System.Drawing.Point(3, 71)
        Me.lstFound.Name = "lstFound"
        Me.lstFound.Size = New System.Drawing.Size(859, 377)
        Me.lstFound.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lstFound.TabIndex = 3
        Me.lstFound.UseCompatibleStateImageBehavior = False
        Me.lstFound.View = System.Windows.Forms.View.Details
        '
        'colRKVId
        '
        Me.colRKVId.Text = "RKV Id"
        Me.colRKVId.Width = 114
        '
        'colValue
        '
        Me.colValue.Text = "Wert"
        Me.colValue.Width = 249
        '
        'colValue2
        '
        Me.colValue2.Text = "Zusatzwert"
        Me.colValue2.Width = 0
        '
        'cmnuFoundList
        '
        Me.cmnuFoundList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuElementList, Me.ToolStripSeparator2, Me.mnuSelectAll, Me.mnuMarkSelected, Me.mnuZoomSelected, Me.ToolStripSeparator1, Me.mnuCancel})
        Me.cmnuFoundList.Name = "cmnuFoundList"
        Me.cmnuFoundList.Size = New System.Drawing.Size(184, 126)
        '
        'mnuElementList
        '
        Me.mnuElementList.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuElementList.Name = "mnuElementList"
        Me.mnuElementList.Size = New System.Drawing.Size(183, 22)
        Me.mnuElementList.Text = "Elementliste"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(180, 6)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(183, 22)
        Me.mnuSelectAll.Text = "Alles auswählen"
        '
        'mnuMarkSelected
        '
        Me.mnuMarkSelected.Name = "mnuMarkSelected"
        Me.mnuMarkSelected.Size = New System.Drawing.Size(183, 22)
        Me.mnuMarkSelected.Text = "Element(e) makieren"
        '
        'mnuZoomSelected
        '
        Me.mnuZoomSelected.Name = "mnuZoomSelected"
        Me.mnuZoomSelected.Size = New System.Drawing.Size(183, 22)
        Me.mnuZoomSelected.Text = "Zoom auf..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(180, 6)
        '
        'mnuCancel
        '
        Me.mnuCancel.Name = "mnuCancel"
        Me.mnuCancel.Size = New System.Drawing.Size(183, 22)
        Me.mnuCancel.Text = "Abbrechen"
        '
        'lblFoundElements
        '
        Me.lblFoundElements.AutoSize = True
        Me.lblFoundElements.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFoundElements.Location = New System.Drawing.Point(3, 0)
        Me.lblFoundElements.Name = "lblFoundElements"
        Me.lblFoundElements.Size = New System.Drawing.Size(171, 18)
        Me.lblFoundElements.TabIndex = 6
        Me.lblFoundElements.Text = "Gefundene Elemente:"
        '
        'timPropRefresh
        '
        Me.timPropRefresh.Interval = 200
        '
        'cmbValue
        '
        Me.cmbValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbValue.Enabled = False
        Me.cmbValue.FormattingEnabled = True
        Me.hlp.SetHelpKeyword(Me.cmbValue, "eigenschaftensuchebeschreibung")
        Me.hlp.SetHelpNavigator(Me.cmbValue, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmbValue.Location = New System.Drawing.Point(80, 60)
        Me.cmbValue.Name = "cmbValue"
        Me.hlp.SetShowHelp(Me.cmbValue, True)
        Me.cmbValue.Size = New System.Drawing.Size(788, 21)
        Me.cmbValue.TabIndex = 4
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.Location = New System.Drawing.Point(6, 63)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(30, 13)
        Me.lblValue.TabIndex = 6
        Me.lblValue.Text = "Wert"
        '
        'chkWert2
        '
        Me.chkWert2.AutoSize = True
        Me.hlp.SetHelpKeyword(Me.chkWert2, "eigenschaftensuchezusaetzlicherwert")
        Me.hlp.SetHelpNavigator(Me.chkWert2, System.Windows.Forms.HelpNavigator.Topic)
        Me.chkWert2.Location = New System.Drawing.Point(9, 89)
        Me.chkWert2.Name = "chkWert2"
        Me.hlp.SetShowHelp(Me.chkWert2, True)
        Me.chkWert2.Size = New System.Drawing.Size(109, 17)
        Me.chkWert2.TabIndex = 14
        Me.chkWert2.Text = "Zusätzlicher Wert"
        Me.chkWert2.UseVisualStyleBackColor = True
        '
        'cmbProperty2
        '
        Me.cmbProperty2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbProperty2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProperty2.Enabled = False
        Me.cmbProperty2.FormattingEnabled = True
        Me.hlp.SetHelpKeyword(Me.cmbProperty2, "eigenschaftensuchezusaetzlicherwert")
        Me.hlp.SetHelpNavigator(Me.cmbProperty2, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmbProperty2.Location = New System.Drawing.Point(124, 114)
        Me.cmbProperty2.Name = "cmbProperty2"
        Me.hlp.SetShowHelp(Me.cmbProperty2, True)
        Me.cmbProperty2.Size = New System.Drawing.Size(741, 21)
        Me.cmbProperty2.TabIndex = 6
        '
        'cmbCategory2
        '
        Me.cmbCategory2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCategory2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategory2.Enabled = False
        Me.cmbCategory2.FormattingEnabled = True
        Me.hlp.SetHelpKeyword(Me.cmbCategory2, "eigenschaftensuchezusaetzlicherwert")
        Me.hlp.SetHelpNavigator(Me.cmbCategory2, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmbCategory2.Location = New System.Drawing.Point(124, 87)
        Me.cmbCategory2.Name = "cmbCategory2"
        Me.hlp.SetShowHelp(Me.cmbCategory2, True)
        Me.cmbCategory2.Size = New System.Drawing.Size(744, 21)
        Me.cmbCategory2.TabIndex = 5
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
        Me.tabcMain.Controls.Add(Me.tabpPropertySearch)
        Me.tabcMain.Location = New System.Drawing.Point(3, 34)
        Me.tabcMain.Name = "tabcMain"
        Me.tabcMain.SelectedIndex = 0
        Me.tabcMain.Size = New System.Drawing.Size(882, 651)
        Me.tabcMain.TabIndex = 18
        '
        'tabpPropertySearch
        '
        Me.tabpPropertySearch.Controls.Add(Me.lblCategory)
        Me.tabpPropertySearch.Controls.Add(Me.cmbCategory)
        Me.tabpPropertySearch.Controls.Add(Me.cmbCategory2)
        Me.tabpPropertySearch.Controls.Add(Me.cmbProperties)
        Me.tabpPropertySearch.Controls.Add(Me.chkWert2)
        Me.tabpPropertySearch.Controls.Add(Me.cmbValue)
        Me.tabpPropertySearch.Controls.Add(Me.cmbProperty2)
        Me.tabpPropertySearch.Controls.Add(Me.cmdSearch)
        Me.tabpPropertySearch.Controls.Add(Me.Panel1)
        Me.tabpPropertySearch.Controls.Add(Me.lblPropertyName)
        Me.tabpPropertySearch.Controls.Add(Me.lblValue)
        Me.tabpPropertySearch.Location = New System.Drawing.Point(4, 22)
        Me.tabpPropertySearch.Name = "tabpPropertySearch"
        Me.tabpPropertySearch.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpPropertySearch.Size = New System.Drawing.Size(874, 625)
        Me.tabpPropertySearch.TabIndex = 0
        Me.tabpPropertySearch.Text = "Eigenschaftensuche"
        Me.tabpPropertySearch.UseVisualStyleBackColor = True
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
        'PropertySearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tabcMain)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdLoadCollectedValues)
        Me.Name = "PropertySearch"
        Me.Size = New System.Drawing.Size(888, 685)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.cmnuFoundList.ResumeLayout(False)
        Me.tabcMain.ResumeLayout(False)
        Me.tabpPropertySearch.ResumeLayout(False)
        Me.tabpPropertySearch.PerformLayout()
        Me.cmsIfcElements.ResumeLayout(False)
        Me.cmnuIfcStyles.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdLoadCollectedValues As System.Windows.Forms.Button
    Friend WithEvents cmbCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cmbProperties As System.Windows.Forms.ComboBox
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents lblPropertyName As System.Windows.Forms.Label
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents timPropRefresh As System.Windows.Forms.Timer
    Friend WithEvents cmbValue As System.Windows.Forms.ComboBox
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents colRKVId As System.Windows.Forms.ColumnHeader
    Friend WithEvents colValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstFound As System.Windows.Forms.ListView
    Friend WithEvents imgBtns As System.Windows.Forms.ImageList
    Friend WithEvents chkMarkFound As System.Windows.Forms.CheckBox
    Friend WithEvents cmdZoomOn As System.Windows.Forms.Button
    Friend WithEvents lblFoundElements As System.Windows.Forms.Label
    Friend WithEvents chkSelectZoom As System.Windows.Forms.CheckBox
    Friend WithEvents cmnuFoundList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuElementList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMarkSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkWert2 As System.Windows.Forms.CheckBox
    Friend WithEvents colValue2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmbProperty2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCategory2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabcMain As System.Windows.Forms.TabControl
    Friend WithEvents tabpPropertySearch As System.Windows.Forms.TabPage
    Friend WithEvents hlp As TORTERIO.BLL.TORTERIOHelpProvider
    Friend WithEvents cmsIfcElements As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiHideElements As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUnHideElements As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuIfcStyles As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSetColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResetColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
