Imports GarlaRen
Imports TORTERIO
Imports TORTERIO.TORTERIO2DEngine.TORTERIOIfc
Imports TORTERIO.XMLStructure.XMLDocument

''' <summary>
''' Each test opens the IFCInspektor panel on a drawing, then works its controls or the stub viewer
''' and checks the panel's grids, the viewer's state and the lines the stub host prints. Drawing
''' lines are read by position, as Host.LoadDrawing reads them. For example,
''' "ifc|S|IfcSite|Site|||1" gives GlobalId S, class IfcSite, name Site, no long name, no placement
''' parent and entity label 1.
''' </summary>
Public Class IFCInspektorTests

    ''' <summary>
    ''' Reaches the viewer through the current document that Host.LoadDrawing sets, so it is valid
    ''' only after a drawing has been loaded. The cast gives the tests ReportModelLoaded, which
    ''' IIfcViewer does not declare.
    ''' </summary>
    Private Shared Function Viewer() As TORTERIOIfcViewer
        Return CType(XMLDoc.CurrentXMLDoc.GraphDoc.IfcViewer, TORTERIOIfcViewer)
    End Function

    ''' <summary>
    ''' A column of a grid's rows, by the bound table's column name.
    ''' </summary>
    Private Shared Function Column(grid As DataGridView, name As String) As String()
        ' Goes through DataBoundItem, so it works only on grids bound to a DataTable or DataView.
        ' Rows hidden by a RowFilter are not in grid.Rows, and a DBNull cell turns into "", which
        ' is why missing sort keys and depths read as empty strings.
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, DataRowView)(name).ToString()).ToArray()
    End Function

    ''' <summary>
    ''' Array.IndexOf gives the first row with that name, or -1 when the name is not listed, so the
    ''' names a test picks must be unique and shown.
    ''' </summary>
    Private Shared Function RowIndex(panel As IFCInspektor, name As String) As Integer
        Return Array.IndexOf(Column(panel.dgvIfcElements, "Name"), name)
    End Function

    ''' <summary>
    ''' Picks one row of the element list, as a click on it does.
    ''' </summary>
    Private Shared Sub Pick(panel As IFCInspektor, name As String)
        ' Setting CurrentCell moves the grid's current row as a mouse click would, which is what
        ' the panel reacts to.
        panel.dgvIfcElements.CurrentCell = panel.dgvIfcElements.Rows(RowIndex(panel, name)).Cells(1)
    End Sub

    <Fact>
    Public Sub OpensWithItsIconAndListsTheModelAgainWhenTheViewerLoadsIt()
        Dim panel As IFCInspektor = Open(Of IFCInspektor)()
        ' The icon's middle pixel must match the panel's own resource and differ from a new Form's
        ' default icon, so the panel's icon has to reach its window.
        Assert.Equal(GarlaRen.My.Resources.Ifc16.ToBitmap().GetPixel(8, 8), panel.ParentForm.Icon.ToBitmap().GetPixel(8, 8))
        Assert.NotEqual(New Form().Icon.ToBitmap().GetPixel(8, 8), panel.ParentForm.Icon.ToBitmap().GetPixel(8, 8))
        Assert.Equal("IFC Inspektor", panel.ParentForm.Text)
        Assert.Equal({"Elemente", "Klassen", "Stile"}, panel.tabcMain.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
        ' The default drawing lists 10 elements. The element added below has no placement parent
        ' and becomes the 11th row once the viewer raises ModelLoaded again.
        Assert.Equal(10, panel.dgvIfcElements.Rows.Count)

        Viewer().Elements.Add("0new", New TORTERIOIfcElement With {.GlobalId = "0new", .IfcClass = "IfcSlab", .FriendlyName = "Decke"})
        Viewer().ReportModelLoaded()
        Assert.Equal(11, panel.dgvIfcElements.Rows.Count)
        Assert.Contains("Decke", Column(panel.dgvIfcElements, "Name"))
    End Sub

    <Fact>
    Public Sub TheElementListIsThePlacementTreeWithoutFilteredClasses()
        Dim panel As IFCInspektor = Open(Of IFCInspektor)()
        ' Each level of depth indents the name by three more spaces, and each child follows its
        ' parent. For example, Tür 1 sits four levels down, under Wand Nord, and gets 12 spaces.
        Assert.Equal({"Musterhaus", "Grundstück", "   Gebäude", "      EG", "         Wand Nord", "            Tür 1",
                      "         Wand Ost", "         Wand Süd", "            Fenster 1", "         Raum 1"}, Column(panel.dgvIfcElements, "NameIntended"))
        ' Roots have an empty ParentName. Every other element names its placement parent, so Wand
        ' Ost and Raum 1 both show EG.
        Assert.Equal({"", "", "Grundstück", "Gebäude", "EG", "Wand Nord", "EG", "EG", "Wand Süd", "EG"}, Column(panel.dgvIfcElements, "ParentName"))
    End Sub

    <Fact>
    Public Sub AChildWhoseParentIsFilteredOutHasNoSortKeyAndNoDepth()
        Dim panel As IFCInspektor = Open(Of IFCInspektor)(Drawing(
            "ifc|S|IfcSite|Site|||1", "ifc|B|IfcBuilding|Haus||S|2", "ifc|H|IfcOwnerHistory|Historie|||3",
            "ifc|W|IfcWall|Waise||H|4", "ifc|D|IfcSlab|Decke||B|5", "ifc|R|IfcRoof|Dach|||6"))
        Dim grid As DataGridView = panel.dgvIfcElements
        ' Historie is an IfcOwnerHistory and is left out of the list, so its child Waise gets no
        ' sort key and no depth. The empty key sorts Waise ahead of everything else.
        Assert.Equal({"Waise", "Site", "   Haus", "      Decke", "Dach"}, Column(grid, "NameIntended"))
        ' Each level adds a six-digit index joined by an underscore, so string order is tree
        ' order. Site is 000000 and Haus below it is 000000_000000. Dach, the next listed root, is
        ' 000001, so the filtered root takes no number.
        Assert.Equal({"", "000000", "000000_000000", "000000_000000_000000", "000001"}, Column(grid, "SortString"))
        Assert.Equal({"", "0", "1", "2", "0"}, Column(grid, "Depth"))
        ' The parent's name is still kept even though the parent itself is not listed.
        Assert.Equal("Historie", Column(grid, "ParentName")(0))
    End Sub

    <Fact>
    Public Sub ADuplicateGlobalIdStopsTheLoadWithAnError()
        Dim panel As IFCInspektor = Open(Of IFCInspektor)()
        ' The dictionary key "copy" differs, so Elements accepts the duplicate. Only the panel's
        ' load sees the second GlobalId.
        Viewer().Elements.Add("copy", New TORTERIOIfcElement With {.GlobalId = "1hOSvn6df7F8_7GcBWlR01", .IfcClass = "IfcWall", .FriendlyName = "Kopie"})
        Dim output As String = HostOutput(Sub() Viewer().ReportModelLoaded())
        ' The failure reaches the host through LogHandler.ShowError, whose line gives the source
        ' type, the message and the exception's message.
        Assert.Contains("TORTERIO: error in PropertySearch: Fehler beim Laden der IFC-Elemente.", output)
        ' A failed load leaves the previous 10 rows in place.
        Assert.Equal(10, panel.dgvIfcElements.Rows.Count)
    End Sub

    <Fact>
    Public Sub PickingARowShowsItsPropertiesAndSelectsItInTheViewerAndBack()
        Dim panel As IFCInspektor = Open(Of IFCInspektor)()
        Pick(panel, "Wand Nord")
        Assert.Equal({"IsExternal", "LoadBearing"}, Column(panel.dgvIfcProperties, "Name"))
        ' Picking a row replaces the viewer's selection with that one element.
        Assert.Equal({"1hOSvn6df7F8_7GcBWlR01"}, Viewer().SelectedElements.Select(Function(e) e.GlobalId))

        ' A selection made in the viewer travels the other way: SelectionChanged makes the panel
        ' select the matching row and show that element's single property.
        Viewer().SelectElement(Viewer().Elements("2Xc7mM8Fz0rQ9pT1aBcD01"), False)
        Assert.Equal({RowIndex(panel, "Tür 1")}, panel.dgvIfcElements.SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) r.Index))
        Assert.Equal({"T30"}, Column(panel.dgvIfcProperties, "Value"))
        ' A second element added in the viewer keeps the first row selected.
        Viewer().SelectElement(Viewer().Elements("1hOSvn6df7F8_7GcBWlR02"), True)
        ' SelectedRows does not come in row order, so the indices are sorted before comparing.
        Assert.Equal({RowIndex(panel, "Tür 1"), RowIndex(panel, "Wand Ost")}, panel.dgvIfcElements.SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) r.Index).OrderBy(Function(i) i))

        panel.cbSelectionSync.Checked = True
        Assert.True(Viewer().SyncSelection)
        panel.cbSelectionSync.Checked = False
        Assert.False(Viewer().SyncSelection)
    End Sub

    <Fact>
    Public Sub TheVisibleBoxAndTheMenuHideAndShowElements()
        Dim panel As IFCInspektor = Open(Of IFCInspektor)()
        Dim grid As DataGridView = panel.dgvIfcElements
        Dim wandOst As TORTERIOIfcElement = Viewer().Elements("1hOSvn6df7F8_7GcBWlR02")
        ' Each click on the Visible cell toggles the element's IsHidden in the viewer, so two
        ' clicks restore it.
        ClickCell(grid, panel.colVisible.Index, RowIndex(panel, "Wand Ost"))
        Assert.True(wandOst.IsHidden)
        ClickCell(grid, panel.colVisible.Index, RowIndex(panel, "Wand Ost"))
        Assert.False(wandOst.IsHidden)

        grid.ClearSelection()
        grid.Rows(RowIndex(panel, "Wand Nord")).Selected = True
        grid.Rows(RowIndex(panel, "Raum 1")).Selected = True
        panel.tsmiHideElements.PerformClick()
        ' The hidden elements come out in Elements' insertion order. Tür 1 stays visible, so
        ' hiding Wand Nord does not reach its placement children.
        Assert.Equal({"1hOSvn6df7F8_7GcBWlR01", "0BTBFw6f90Nfh9rP1dlXr2"}, Viewer().Elements.Values.Where(Function(e) e.IsHidden).Select(Function(e) e.GlobalId))
        ' Wand Nord is row 4 and Raum 1 is row 9, which are the two False entries; the Visible
        ' column follows the viewer.
        Assert.Equal({"True", "True", "True", "True", "False", "True", "True", "True", "True", "False"}, Column(grid, "Visible"))

        panel.tsmiUnHideElements.PerformClick()
        Assert.DoesNotContain(Viewer().Elements.Values, Function(e) e.IsHidden)
        Assert.DoesNotContain("False", Column(grid, "Visible"))
    End Sub

    <Fact>
    Public Sub TheSwitchesSetSpacesCameraAndTransparencyInTheViewer()
        Dim panel As IFCInspektor = Open(Of IFCInspektor)()
        panel.cbShowSpaces.Checked = True
        Assert.True(Viewer().ShowSpaces)
        Assert.Contains("TORTERIO: 3D view: camera mode inspect", HostOutput(Sub() panel.cmdViewModeInspekt.PerformClick()))
        panel.chkTransparentMode.Checked = True
        ' Ticking transparent mode sets a global alpha of 0.65, and unticking it sets 0 again.
        Assert.Equal(0.65F, Viewer().GlobalAlphaOverride)
        panel.chkTransparentMode.Checked = False
        Assert.Equal(0.0F, Viewer().GlobalAlphaOverride)
    End Sub

    <Fact>
    Public Sub StylesListTheirColoursWhichTheMenuSetsAndClears()
        Dim panel As IFCInspektor = Open(Of IFCInspektor)()
        panel.tabcMain.SelectedTab = panel.tabpIfcStyles
        Dim grid As DataGridView = panel.dgvIfcStyles
        Assert.Equal({"101", "102", "103"}, Column(grid, "StyleId"))
        ' Each colour shows as ToRgbByteString gives it, which is each component times 255,
        ' converted with CInt.
        Assert.Equal({"128,128,128", "178,33,33", "173,217,230"}, Column(grid, "Color"))

        grid.ClearSelection()
        grid.Rows(0).Selected = True
        grid.Rows(2).Selected = True
        ' In the colour dialog, pick a base colour and press OK.
        AnswerDialog(Sub() Raise(panel.cmnuIfcStyles, "OnItemClicked", New ToolStripItemClickedEventArgs(panel.mnuSetColor)),
                     Sub(dialog)
                         ' Reaches inside the WinForms colour dialog by the type name of its base
                         ' colour grid, clicks the ninth swatch, then presses OK.
                         Dim baseColours As Control = dialog.Controls.Cast(Of Control).Single(Function(c) c.GetType().Name = "BaseColorControl")
                         Raise(baseColours.Controls(8), "OnClick", EventArgs.Empty)
                         dialog.Controls.OfType(Of Button).Single(Function(b) b.Text = "OK").PerformClick()
                     End Sub)
        Dim newColour As String = Column(grid, "ColorNew")(0)
        Assert.NotEqual("", newColour)
        ' Only the selected rows 0 and 2 take the new colour; row 1's new-colour cell stays empty.
        Assert.Equal({newColour, "", newColour}, Column(grid, "ColorNew"))
        Assert.Equal(newColour, Viewer().IfcStyles(2).ColorOverride.Value.ToRgbByteString())
        Dim output As String = HostOutput(Sub() panel.cmdRefreshIFCView.PerformClick())
        ' The overrides are printed by entity id, 101 and 103, which shows that row order in the
        ' grid matches IfcStyles order.
        Assert.Contains("style overrides [101=" & newColour & ", 103=" & newColour & "]", output)

        ' The colour cells are painted with the colours.
        Dim cell As New DataGridViewCellFormattingEventArgs(panel.colIfcStyleColorNew.Index, 2, "", GetType(String), New DataGridViewCellStyle)
        Raise(grid, "OnCellFormatting", cell)
        ' The new-colour cell's background takes the override including its alpha, and the colour
        ' cell's background takes the style's own colour.
        Assert.Equal(Viewer().IfcStyles(2).ColorOverride.Value.ToDrawingColor(False), cell.CellStyle.BackColor)
        cell = New DataGridViewCellFormattingEventArgs(panel.colIfcStyleColor.Index, 1, "", GetType(String), New DataGridViewCellStyle)
        Raise(grid, "OnCellFormatting", cell)
        Assert.Equal(Viewer().IfcStyles(1).Color.ToDrawingColor(False), cell.CellStyle.BackColor)

        grid.Rows(2).Selected = False
        ' With only row 0 still selected, the reset clears its override alone, and row 2 keeps its
        ' colour.
        Raise(panel.cmnuIfcStyles, "OnItemClicked", New ToolStripItemClickedEventArgs(panel.mnuResetColor))
        Assert.Equal({"", "", newColour}, Column(grid, "ColorNew"))
        Assert.False(Viewer().IfcStyles(0).ColorOverride.HasValue)
    End Sub

    <Fact>
    Public Sub ClassesShowTheirDefaultColours()
        Dim panel As IFCInspektor = Open(Of IFCInspektor)()
        Dim styles As Dictionary(Of String, TORTERIOIfcStyle) = panel.dgvIfcClasses.Rows.Cast(Of DataGridViewRow).ToDictionary(
            Function(r) CStr(CType(r.DataBoundItem, DataRowView)("Name")), Function(r) CType(CType(r.DataBoundItem, DataRowView)("ifcStyle"), TORTERIOIfcStyle))
        ' There is one row for each class the viewer lists, in the same order.
        Assert.Equal(Viewer().IfcClassTypes.Keys, styles.Keys)
        Assert.Equal("247,48,0", styles("IfcDoor").Color.ToRgbByteString())
        Assert.Equal(0.5F, styles("IfcWindow").Color.A)
        ' A class without a colour of its own takes the wall's.
        Assert.Equal("250,235,189", styles("IfcBuilding").Color.ToRgbByteString())
        ' The borrowed wall colour still carries an alpha of 1, unlike IfcWindow's 0.5.
        Assert.Equal(1.0F, styles("IfcBuilding").Color.A)
    End Sub

    <Fact>
    Public Sub UntickingAClassOrTheMenuKeepsTheExcludedClassesInStep()
        Dim panel As IFCInspektor = Open(Of IFCInspektor)()
        panel.tabcMain.SelectedTab = panel.tabIfcClasses
        Dim grid As DataGridView = panel.dgvIfcClasses
        Dim names As String() = Column(grid, "Name")
        ' Unticking a class adds its run-time type to ExcludedIfcClasses, which the redraw prints
        ' by type name.
        ClickCell(grid, panel.colIfcClassVisible.Index, Array.IndexOf(names, "IfcSpace"))
        Dim output As String = HostOutput(Sub() panel.cmdIfcRefreshView.PerformClick())
        Assert.Contains("excluded classes [IfcSpace]", output)

        grid.ClearSelection()
        grid.Rows(Array.IndexOf(names, "IfcDoor")).Selected = True
        grid.Rows(Array.IndexOf(names, "IfcSpace")).Selected = True
        panel.mnuIfcClassUnCheckSelected.PerformClick()
        panel.mnuIfcClassUnCheckSelected.PerformClick()
        ' Pressing uncheck twice adds no duplicates. IfcSpace, already excluded, keeps its place
        ' ahead of IfcDoor.
        Assert.Equal({"IfcSpace", "IfcDoor"}, Viewer().ExcludedIfcClasses.Select(Function(t) t.Name))
        panel.mnuIfcClassCheckSelected.PerformClick()
        Assert.Empty(Viewer().ExcludedIfcClasses)
    End Sub

    <Fact>
    Public Sub SessionColouringGivesTheTiedElementsOneStylePerColour()
        Dim panel As IFCInspektor = Open(Of IFCInspektor)()
        ' The value reads as category;name, and several entries are separated by "||". The
        ' coloured elements are found through the values collected per drawing object.
        SessionService.Set("PropertyColor_SetColorProperty", "Wand;Material")
        Dim output As String = HostOutput(Sub() SessionService.Set("PropertyColor_SetColoringOnOff", "True"))
        Dim styles As Dictionary(Of Integer, TORTERIOIfcStyle) = Viewer().ElementIfcStyles
        ' The styles are keyed by entity label and numbered from 1000000 upward, one per distinct
        ' colour. Walls 20 and 22 share a colour, so they share one style object.
        Assert.Equal({20, 21, 22}, styles.Keys.OrderBy(Function(k) k))
        Assert.Equal(1000000, styles(20).IfcEntityId)
        Assert.Same(styles(20), styles(22))
        Assert.Equal(1000001, styles(21).IfcEntityId)
        Assert.Contains("element colours [20=128,128,128, 22=128,128,128, 21=178,34,34]", output)

        SessionService.Set("PropertyColor_SetColoringOnOff", "False")
        ' Switching colouring off empties ElementIfcStyles.
        Assert.Empty(Viewer().ElementIfcStyles)

        ' A wall that matches both entries takes the style of its last colour.
        SessionService.Set("PropertyColor_SetColorProperty", "Wand;Material||Wand;Breite")
        output = HostOutput(Sub() SessionService.Set("PropertyColor_SetColoringOnOff", "True"))
        ' With two entries, the later one wins for an element that matches both.
        Assert.Contains("element colours [20=0,128,0, 22=0,128,0, 21=0,0,255]", output)
    End Sub

    <Fact>
    Public Sub ColouringTakesTheNamedCategoryOnlyAndNothingWithoutCollectedValues()
        Open(Of IFCInspektor)(Drawing("object|W|RKV-W|GW", "object|T|RKV-T|GT", "value|W|Wand|Breite|Breite|24|-65536",
                                      "value|T|Tür|Breite|Breite|88|-16776961", "ifc|GW|IfcWall|Wand|||20", "ifc|GT|IfcDoor|Tür|||30"))
        SessionService.Set("PropertyColor_SetColorProperty", "Wand;Breite")
        SessionService.Set("PropertyColor_SetColoringOnOff", "True")
        ' The door has a Breite value too, but under category Tür, so only wall 20 is coloured.
        Assert.Equal({20}, Viewer().ElementIfcStyles.Keys)

        Open(Of IFCInspektor)(Drawing("object|W|RKV-W|GW", "ifc|GW|IfcWall|Wand|||20"))
        Dim output As String = HostOutput(Sub() SessionService.Set("PropertyColor_SetColoringOnOff", "True"))
        ' A drawing without value lines leaves no collected data for the colouring to use, so the
        ' redraw lists no element colours.
        Assert.Contains("element colours []", output)
    End Sub

    <Fact>
    Public Sub TheFilterBoxesNarrowTheListsToMatchingRows()
        Dim panel As IFCInspektor = Open(Of IFCInspektor)()
        panel.dgfbIfcFilter.Text = "WAND"
        ' The filter ignores case and searches every shown column. Tür 1 and Fenster 1 match
        ' through their ParentName, Wand Nord and Wand Süd, while Raum 1, under EG, drops out.
        Assert.Equal({"Wand Nord", "Tür 1", "Wand Ost", "Wand Süd", "Fenster 1"}, Column(panel.dgvIfcElements, "Name"))
        Pick(panel, "Wand Nord")
        panel.DataGridFilterBox1.Text = "load"
        Assert.Equal({"LoadBearing"}, Column(panel.dgvIfcProperties, "Name"))
        panel.dgfbIfcFilter.Text = ""
        ' An empty filter text clears the RowFilter, and all 10 rows return.
        Assert.Equal(10, panel.dgvIfcElements.Rows.Count)
    End Sub

    <Fact>
    Public Sub HelpHandsTheHelpFileToTheHost()
        Dim panel As IFCInspektor = Open(Of IFCInspektor)()
        ' The topic handed to the host is the help file beside the plug-in's assembly, with the
        ' assembly's name and the ending .chm.
        Assert.Matches("TORTERIO: help: .*GarlaRen\.chm", HostOutput(Sub() panel.cmdHelp.PerformClick()))
    End Sub

End Class
