' Presents the IFC model held by the current document's viewer in a plug-in panel and keeps the
' panel and the viewer in step. When the viewer reports a loaded model, LoadIfcElements turns its
' elements into a placement tree for the element grid and then fills the style and class grids.
' Selecting a row loads that element's properties and selects it in the viewer, and viewer
' selections select rows in turn, with m_AllowChanges stopping each side from echoing the other.
' Checkboxes and menus hide elements, exclude whole classes or set colour overrides on styles, and
' the refresh buttons push class exclusions before calling RefreshModelView. A session switch
' colours elements by property values that another plug-in collects, matched to IFC elements
' through the GLOBALID attribute of graph objects.
Imports TORTERIO
Imports TORTERIO.BLL
Imports TORTERIO.Interfaces
Imports TORTERIO.TORTERIO2DEngine
Imports TORTERIO.TORTERIO2DEngine.TORTERIODocuments
Imports TORTERIO.TORTERIO2DEngine.TORTERIOIfc
Imports TORTERIO.TORTERIO2DEngine.TORTERIOShapes
Imports TORTERIO.TORTERIO2DEngine.TORTERIOGraphObjects
Imports TORTERIO.TORTERIOCollections
Imports TORTERIO.LogHandler
Imports TORTERIO.PlugInLib
Imports TORTERIO.PropertyService
Imports TORTERIO.SessionService
Imports TORTERIO.XMLStructure
Imports TORTERIO.XMLStructure.XMLDocument

''' <summary>
''' Most actions look the viewer up again through XMLDoc.CurrentXMLDoc when they run; the selection
''' handler built in LoadIfcElements instead keeps the viewer it was created for.
''' </summary>
<PlugInInfo("IFC Inspektor", True, "IFC Elemente verwalten.")>
Public Class IFCInspektor
    Inherits AbstractPlugInUC

    Private m_CollectedData As Dictionary(Of String, Dictionary(Of String, PropertyValue))
    Private m_Categories As SortedList
    Private m_Cats As String()
    Private m_Properties As DataTable
    Private m_PropertiesKey As Hashtable
    Private m_SelectedCategories As New System.Collections.Specialized.StringCollection
    Private m_SelectedProperties As New System.Collections.Specialized.StringCollection
    Private m_SearchedText As New System.Collections.Specialized.StringDictionary
    Private m_FoundObjects As List(Of FoundObject)
    Private m_SortedCol As Integer = 1
    Private m_DifferentPropertyValues As Dictionary(Of String, Dictionary(Of String, List(Of String)))
    ''' <summary>
    ''' Re-entrancy guard: it is set to False while this code changes a selection or a Visible cell
    ''' itself, so the grid's SelectionChanged handler and the viewer's SelectionChanged handler
    ''' skip work that would bounce back to the other side; each place that clears it sets it back
    ''' to True afterwards.
    ''' </summary>
    Private m_AllowChanges As Boolean = True
    ' The handlers this panel gave the viewer, so that a reload replaces them instead of adding more.
    Private m_ModelLoadedHandler As EventHandler
    Private m_SelectionChangedHandler As EventHandler

    Public Sub New()
        InitializeComponent()
        ' The help namespace is taken from the PropertySearch type, and cmdHelp_Click hands it on
        ' to PlugInManager.ShowHelp.
        hlp.InitializeHelpNamespaceFromType(GetType(PropertySearch))
    End Sub

    Private Sub IFCInspektor_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' set form icon
        ParentForm.Icon = My.Resources.Ifc16

        ' AutoGenerateColumns auf False setzen, sonst gibt es bei jeder Filteraktion ein neue Spalte "Column1"
        dgvIfcElements.AutoGenerateColumns = False

        ' AutoGenerateColumns auf False setzen, sonst gibt es bei jeder Filteraktion ein neue Spalte "Column1"
        dgvIfcProperties.AutoGenerateColumns = False

        ' Tab "IFC-Suchen" anzeigen?
        tabpIfcSearch.Visible = PropertyService.Get(Of Boolean)("RKVView.Core.ShowIFCViewer", False)

        ' Add Handler to changes of Session values
        AddHandler SessionService.SessionValueChanged, AddressOf OnSessionValueChanged

        ' With the search tab hidden no list is loaded here, but XMLDocChanged below still hooks
        ' ModelLoaded, so a later model load fills the grids regardless of this setting.
        If tabpIfcSearch.Visible Then

            ' Initialize Selection Synv co check if Viewer already created and visible
            If XMLDoc.CurrentXMLDoc?.GraphDoc?.IfcViewer IsNot Nothing Then
                ' The viewer starts with the checkbox's current state; later toggles go through
                ' cbSelectionSync_CheckedChanged.
                XMLDoc.CurrentXMLDoc.GraphDoc.IfcViewer.SyncSelection = cbSelectionSync.Checked

                ' Load List if IFC-Elements...
                LoadIfcElements(XMLDoc.CurrentXMLDoc.GraphDoc.IfcViewer)
            End If

        End If

        ' Xml Document Changed
        XMLDocChanged(XMLDoc.CurrentXMLDoc)

    End Sub

    Private Sub ExtDraw(sender As Object, e As ExternalDrawObjectsEventArgs)

        Dim gDoc As ISHGDocument = sender

    End Sub

    ''' <summary>
    ''' The parameter is not read; the viewer comes from XMLDoc.CurrentXMLDoc. Removing the stored
    ''' handler first leaves one subscription on that viewer after repeated calls, and on the first
    ''' call the field is Nothing so RemoveHandler does nothing. The lambda reads
    ''' XMLDoc.CurrentXMLDoc again when the event fires, so it loads from whichever viewer is
    ''' current at that moment.
    ''' </summary>
    Public Overrides Sub XMLDocChanged(CurrXMLDoc As XMLDoc)
        ' Add Handler For Load Model
        If XMLDoc.CurrentXMLDoc?.GraphDoc?.IfcViewer IsNot Nothing Then
            RemoveHandler XMLDoc.CurrentXMLDoc.GraphDoc.IfcViewer.ModelLoaded, m_ModelLoadedHandler
            m_ModelLoadedHandler = Sub(s As Object, e As EventArgs)
                                       ' Load List if IFC-Elements...
                                       LoadIfcElements(XMLDoc.CurrentXMLDoc.GraphDoc.IfcViewer)
                                   End Sub
            AddHandler XMLDoc.CurrentXMLDoc.GraphDoc.IfcViewer.ModelLoaded, m_ModelLoadedHandler
        End If

    End Sub

    Public Overrides Sub SelectedGraphElementsChanged(Elements As TORTERIO.TORTERIOCollections.TORTERIOHashArrayList)

    End Sub

    Private Sub cmdZoomOn_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub mnuMarkSelected_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        PlugInManager.ShowHelp(Me, hlp.HelpNamespace)
    End Sub


#Region "IFC Elements"


    ''' <summary>
    ''' Rebuilds the element grid from ifcViewer.Elements, then re-hooks viewer selection and
    ''' refills the style and class grids. Any exception, including the one raised when two kept
    ''' elements share a GlobalId, is caught and shown, and every step after the failing one is
    ''' skipped.
    ''' </summary>
    Private Sub LoadIfcElements(ifcViewer As IIfcViewer)

        Try

            ' Lookup Dictionary needed for Parent/ChildAssignments
            Dim lookupDict As New Dictionary(Of String, DataRow)

            ' Create new datatable for intial filling for element list view
            Dim rawTable As New DataTable

            ' Define datacolumns
            rawTable.Columns.Add("Visible", GetType(Boolean))
            rawTable.Columns.Add("Class", GetType(String))
            rawTable.Columns.Add("Name", GetType(String))
            rawTable.Columns.Add("NameLong", GetType(String))
            rawTable.Columns.Add("NameIntended", GetType(String))
            rawTable.Columns.Add("ParentName", GetType(String))
            rawTable.Columns.Add("GlobalID", GetType(String))
            rawTable.Columns.Add("HasParent", GetType(Boolean))
            ' SortString is the row's path of six-digit positions from its root, ParentSortString
            ' the same path for its parent, and Depth the number of steps below the root;
            ' SetSortString fills all three for non-root rows.
            rawTable.Columns.Add("SortString", GetType(String))
            rawTable.Columns.Add("ParentSortString", GetType(String))
            rawTable.Columns.Add("Depth", GetType(Integer))
            ' Holds the element object itself so handlers can get from a grid row back to the
            ' viewer's element.
            rawTable.Columns.Add("IfcElement", GetType(TORTERIOIfcElement))

            ' Create Hashset to filter out unwanted elements
            Dim filteredClasses As String() = "IfcWasteTerminalType;IfcValveType;IfcLightFixtureType;IfcRelConnectsPorts;IfcSystem;IfcRelNests;IfcElementQuantity;IfcRelNests;IfcMaterialDefinitionRepresentation;IfcPostalAddress;IfcOwnerHistory;IfcPersonAndOrganization;IfcPerson;IfcRelVoidsElement;IfcApplication;IfcOrganization;IfcSlabType;IfcSpaceType;IfcCartesianPoint;IfcDirection;IfcSIUnit;IfcDimensionalExponents;IfcMeasureWithUnit;IfcConversionBasedUnit;IfcDerivedUnitElement;IfcDerivedUnit;IfcUnitAssignment;IfcAxis2Placement3D;IfcGeometricRepresentationContext;IfcGeometricRepresentationSubContext;IfcClassification;IfcLocalPlacement;IfcPropertySingleValue;IfcPropertySet;IfcAxis2Placement2D;IfcRectangleProfileDef;IfcExtrudedAreaSolid;IfcShapeRepresentation;IfcProductDefinitionShape;IfcRelDefinesByProperties;IfcPolyline;IfcArbitraryClosedProfileDef;IfcPolyLoop;IfcFaceOuterBound;IfcFace;IfcClosedShell;IfcFacetedBrep;IfcColourRgb;IfcColourRgb;IfcSurfaceStyleRendering;IfcSurfaceStyle;IfcPresentationStyleAssignment;IfcStyledItem;IfcMaterial;IfcStyledRepresentation;IfcWallType;IfcMaterialLayer;IfcMaterialLayerSet;IfcMaterialLayerSetUsage;IfcPolygonalBoundedHalfSpace;IfcBooleanClippingResult;IfcBeamType;IfcFaceBound;IfcRepresentationMap;IfcWindowLiningProperties;IfcWindowStyle;IfcMaterialList;IfcCartesianTransformationOperator3D;IfcMappedItem;IfcRelAggregates;IfcBuildingElementProxyType;IfcDoorLiningProperties;IfcDoorPanelProperties;IfcDoorStyle;IfcFurnitureType;IfcDistributionElementType;IfcCircleProfileDef;IfcHalfSpaceSolid;IfcCoveringType;IfcRelAssignsToGroup;IfcDistributionPort;IfcRelConnectsPortToElement;IfcRelContainedInSpatialStructure;IfcRelAssociatesMaterial;IfcRelDefinesByType;IfcRelConnectsPathElements;IfcPresentationLayerAssignment;IfcRelFillsElement;IfcRelSpaceBoundary;IfcPlateType;IfcMemberType;IfcGroup;IfcRelAssociationClassification;IfcRelAssociatesClassification;IfcRelConnectionPorts;IfcSanitaryTerminalType;IfcRelServicesBuildings;IfcSystemFurnitureElementType;IfcRelConnectPorts;IfcAirTerminalType;IfcColumnType;IfcCurtainWallType;IfcPipeFittingType;IfcPipeSegmentType;".Split(";"c)

            ' A name listed twice is stored once, and the empty entry after the trailing ';' only
            ' matches an element whose IfcClass is empty.
            Dim hsFilteredClasses As New HashSet(Of String)

            For Each s As String In filteredClasses
                hsFilteredClasses.Add(s)
            Next

            ' Elements?.Count > 0 gives Nothing when Elements is Nothing, which If treats as
            ' False, so an empty or absent collection yields an empty grid rather than an error.
            If ifcViewer.Elements?.Count > 0 Then

                For Each element In ifcViewer.Elements.Values

                    If Not hsFilteredClasses.Contains(element.IfcClass) Then

                        Dim row As DataRow = rawTable.NewRow()

                        row("Visible") = Not element.IsHidden
                        row("Class") = element.IfcClass
                        row("Name") = element.FriendlyName
                        row("NameLong") = element.LongName
                        row("GlobalID") = element.GlobalId
                        row("IfcElement") = element
                        ' HasParent only records that a placement parent exists; that parent may
                        ' itself be filtered out, and then the row is never reached from a root
                        ' and keeps DBNull in SortString and Depth.
                        row("HasParent") = (element.PlacementParent IsNot Nothing)
                        rawTable.Rows.Add(row)

                        ' Add throws if two kept elements share a GlobalId, which ends the load in
                        ' the Catch below.
                        lookupDict.Add(element.GlobalId, row)

                    End If

                Next
            End If

            ' Get Root elements (elements without parent)...
            Dim rootRows As DataRow() = rawTable.Select("HasParent = 0")

            ' Fix lower values so that very first value will always have 6 digits (up to 999.999 entries)...
            For i As Integer = 0 To rootRows.Length - 1
                ' Roots are numbered in the order Select returns them, so the third root gets
                ' "000002"; SetSortString then gives its children keys such as "000002_000000",
                ' and sorting these strings places each subtree directly after its root.
                Dim sortString As String = i.ToString.PadLeft(6, "0"c)
                rootRows(i)("SortString") = sortString
                rootRows(i)("Depth") = 0
                ' Depth 1 is passed for the root's direct children; each level of recursion adds
                ' one.
                SetSortString(sortString, rootRows(i)("IfcElement"), lookupDict, 1)
            Next

            ' Intended name with offset if Parent/Child relation...
            For Each r As DataRow In rawTable.Rows
                ' DBNull Depth marks rows that SetSortString never reached; they show their plain
                ' name.
                If Not IsDBNull(r("Depth")) Then
                    ' Three spaces per level: a row at depth 2 gets six leading spaces before its
                    ' name.
                    r("NameIntended") = "".PadLeft(CInt(r("Depth") * 3), " "c) & r("Name")
                Else
                    r("NameIntended") = r("Name")
                End If

                Dim e As TORTERIOIfcElement = r("IfcElement")

                ' ParentName uses the placement parent even when that parent's class is filtered
                ' out of the grid.
                If e.PlacementParent IsNot Nothing Then r("ParentName") = e.PlacementParent.FriendlyName

            Next

            rawTable.AcceptChanges()

            ' Sorting by SortString then Name gives depth-first tree order; Name only decides
            ' between rows with equal SortString, which happens among the rows left without one.
            Dim rawView As New DataView(rawTable,
                                        "",
                                        "SortString, Name",
                                        DataViewRowState.CurrentRows)

            ' ToTable copies the rows in view order into a new table, so the grid shows the sorted
            ' tree, and DataBoundItem.Row in the handlers refers to rows of this copy, not of
            ' rawTable.
            dgvIfcElements.DataSource = rawView.ToTable

            ' AddHandler Changes of selections in graphical view
            ' The handler of an earlier load is replaced, not joined by another.
            RemoveHandler ifcViewer.SelectionChanged, m_SelectionChangedHandler
            ' Runs when the viewer's selection changes: for each selected element it scans every
            ' grid row comparing GlobalID, selects the matches and loads their properties, so with
            ' several elements the property grid ends on the last one matched. Setting r.Selected
            ' raises the grid's SelectionChanged, which returns at once because m_AllowChanges is
            ' False here.
            m_SelectionChangedHandler = Sub(s As Object, ea As EventArgs)
                                            If m_AllowChanges Then
                                                ' An empty viewer selection leaves the grid's
                                                ' selection as it is.
                                                If ifcViewer.SelectedElements.Count > 0 Then
                                                    m_AllowChanges = False

                                                    For Each ifcElement In ifcViewer.SelectedElements

                                                        ' Change In List...
                                                        For Each r As DataGridViewRow In dgvIfcElements.Rows
                                                            If CType(r.DataBoundItem, DataRowView)("GlobalID") = ifcElement.GlobalId Then
                                                                ' Activate Selected Row
                                                                r.Selected = True

                                                                ' Load Properties of selected Element
                                                                LoadIfcProperties(CType(r.DataBoundItem, DataRowView).Row)
                                                            ElseIf ifcElement Is ifcViewer.SelectedElements(0) Then
                                                                ' Other rows are cleared on the first element's pass only, so the rows
                                                                ' of the later elements keep those selected before them.
                                                                r.Selected = False
                                                            End If

                                                        Next

                                                    Next

                                                    ' Display if multiple rows are selected...
                                                    If dgvIfcElements.SelectedRows.Count > 0 Then
                                                        ' Scrolls so that the row the grid lists first among
                                                        ' its selected rows becomes the top visible row.
                                                        dgvIfcElements.FirstDisplayedScrollingRowIndex = dgvIfcElements.SelectedRows(0).Index
                                                    End If

                                                    m_AllowChanges = True
                                                End If
                                            End If
                                        End Sub
            AddHandler ifcViewer.SelectionChanged, m_SelectionChangedHandler

            ' The style and class grids are refilled only after the element table was built
            ' without error, since an exception above skips both calls.
            FillStyles(ifcViewer)

            FillIfcClasses(ifcViewer)

        Catch ex As Exception

            ShowError(GetType(PropertySearch), "Fehler beim Laden der IFC-Elemente.", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Recursively writes SortString, ParentSortString and Depth for every placement descendant of
    ''' element that has a row. The child's position c in PlacementChildren becomes its six-digit
    ''' suffix, so siblings keep the viewer's child order. A child without a row stops the descent,
    ''' and its own children are not visited.
    ''' </summary>
    Private Sub SetSortString(sortString As String, element As TORTERIOIfcElement, rowDict As Dictionary(Of String, DataRow), depth As Integer)

        If element.PlacementChildren?.Count > 0 Then
            For c As Integer = 0 To element.PlacementChildren.Count - 1
                Dim globalId As String = element.PlacementChildren(c).GlobalId
                If rowDict.ContainsKey(globalId) Then

                    ' Example: parent "000001" and c = 4 give "000001_000004", and that string is
                    ' passed down as the prefix for the next level.
                    Dim fSortString As String = sortString & "_" & c.ToString.PadLeft(6, "0"c)

                    rowDict(globalId)("SortString") = fSortString
                    rowDict(globalId)("ParentSortString") = sortString
                    rowDict(globalId)("Depth") = depth

                    SetSortString(fSortString, element.PlacementChildren(c), rowDict, depth + 1)

                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Only a single selected row loads properties and selects the element in the viewer; no row or
    ''' several rows clear the property grid instead. Nothing happens while m_AllowChanges is False.
    ''' </summary>
    Private Sub dgvIfcElements_SelectionChanged(sender As Object, e As EventArgs) Handles dgvIfcElements.SelectionChanged

        If m_AllowChanges Then
            If dgvIfcElements.SelectedRows.Count = 1 Then
                Dim row As DataRow = dgvIfcElements.SelectedRows(0).DataBoundItem.Row

                ' Get Element of selected Row
                Dim ifcElement As TORTERIOIfcElement = row("IfcElement")

                ' Load Properties
                LoadIfcProperties(row)


                ' Sync Selection in ifcViewer
                m_AllowChanges = False
                ' The flag is cleared around SelectElement so that, if the viewer raises
                ' SelectionChanged here, the handler from LoadIfcElements returns at once instead
                ' of re-selecting rows in this grid.
                XMLDoc.CurrentXMLDoc.GraphDoc.IfcViewer.SelectElement(ifcElement, False)
                m_AllowChanges = True

            Else
                LoadIfcProperties(Nothing)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only clicks in the Visible checkbox column are handled, and the header row, which has
    ''' RowIndex -1, is excluded.
    ''' </summary>
    Private Sub dgvIfcElements_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvIfcElements.CellContentClick

        Try

            If e.RowIndex >= 0 AndAlso e.ColumnIndex = colVisible.Index Then

                Dim cbCell As DataGridViewCheckBoxCell = dgvIfcElements.Rows(e.RowIndex).Cells(e.ColumnIndex)

                Dim ifcElement As TORTERIOIfcElement = CType(dgvIfcElements.Rows(e.RowIndex).DataBoundItem.Row, DataRow)("IfcElement")

                If ifcElement IsNot Nothing Then

                    ' Hide or unhide Element
                    If cbCell.EditingCellFormattedValue = True Then
                        ' EditingCellFormattedValue holds the box's state after this click, before
                        ' the edit is committed to the row, so True means the user has just ticked
                        ' it and the element is shown again.
                        XMLDoc.CurrentXMLDoc.GraphDoc.IfcViewer.UnHideElement(ifcElement)
                    Else
                        XMLDoc.CurrentXMLDoc.GraphDoc.IfcViewer.HideElement(ifcElement)
                    End If

                    ' ReReshList of visible elements...
                    RefreshVisibleState()

                End If

            End If

        Catch ex As Exception
            ShowError(GetType(PropertySearch), "Fehler beim Schalten des IFC-Elementes.", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the property grid with one Category/Name/Value row per entry of the element's
    ''' IfcProperties; an element without properties gives an empty table that still has the three
    ''' columns, and a Nothing row unbinds the grid.
    ''' </summary>
    Private Sub LoadIfcProperties(row As DataRow)

        Try

            If row IsNot Nothing AndAlso row("IfcElement") IsNot Nothing Then

                Dim ifcElement As TORTERIOIfcElement = row("IfcElement")

                Dim prpTable As New DataTable

                prpTable.Columns.Add("Category", GetType(String))
                prpTable.Columns.Add("Name", GetType(String))
                prpTable.Columns.Add("Value", GetType(String))


                If ifcElement.IfcProperties?.Count > 0 Then

                    For Each propValue In ifcElement.IfcProperties.Values

                        Dim prpRow As DataRow = prpTable.NewRow
                        prpRow("Category") = propValue.Category
                        prpRow("Name") = propValue.Name
                        prpRow("Value") = propValue.Value

                        prpTable.Rows.Add(prpRow)

                    Next

                End If

                prpTable.AcceptChanges()

                dgvIfcProperties.DataSource = prpTable.DefaultView

            Else
                dgvIfcProperties.DataSource = Nothing
            End If

        Catch ex As Exception
            ShowError(GetType(PropertySearch), "Fehler beim Laden der IFC-Eigenschaften.", ex)
        End Try

    End Sub

    Private Sub cbShowSpaces_CheckedChanged(sender As Object, e As EventArgs) Handles cbShowSpaces.CheckedChanged

        If XMLDoc.CurrentXMLDoc?.GraphDoc?.IfcViewer IsNot Nothing Then
            ' ShowSpaces is written only while a viewer exists; otherwise toggling the checkbox
            ' changes nothing.
            XMLDoc.CurrentXMLDoc.GraphDoc.IfcViewer.ShowSpaces = cbShowSpaces.Checked
        End If

    End Sub

    Private Sub cbSelectionSync_CheckedChanged(sender As Object, e As EventArgs) Handles cbSelectionSync.CheckedChanged
        If XMLDoc.CurrentXMLDoc?.GraphDoc?.IfcViewer IsNot Nothing Then
            XMLDoc.CurrentXMLDoc.GraphDoc.IfcViewer.SyncSelection = cbSelectionSync.Checked
        End If
    End Sub

    ''' <summary>
    ''' Copies the viewer's hidden state back into the Visible column of each grid row whose element
    ''' the current viewer still holds by GlobalId, writing only cells that differ. Without a
    ''' current document or viewer the null-conditional chain gives Nothing, the condition fails and
    ''' no row changes. m_AllowChanges is held False while writing.
    ''' </summary>
    Private Sub RefreshVisibleState()
        m_AllowChanges = False
        If dgvIfcElements.Rows?.Count > 0 Then

            For Each dgvRow As DataGridViewRow In dgvIfcElements.Rows

                Dim row As DataRow = dgvRow.DataBoundItem.Row
                Dim ifcElement As TORTERIOIfcElement = row("IfcElement")

                If XMLDoc.CurrentXMLDoc?.GraphDoc?.IfcViewer?.Elements?.ContainsKey(ifcElement.GlobalId) = True AndAlso
                    row("Visible") <> Not XMLDoc.CurrentXMLDoc.GraphDoc.IfcViewer.Elements(ifcElement.GlobalId).IsHidden Then

                    row("Visible") = Not XMLDoc.CurrentXMLDoc.GraphDoc.IfcViewer.Elements(ifcElement.GlobalId).IsHidden

                End If


            Next

        End If
        m_AllowChanges = True
    End Sub

    ''' <summary>
    ''' Marks the selected rows hidden in the grid, hands all their elements to the viewer in one
    ''' HideElements call, then RefreshVisibleState rewrites each row from the viewer's own IsHidden
    ''' state.
    ''' </summary>
    Private Sub ElementeVersteckenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiHideElements.Click

        If dgvIfcElements.SelectedRows?.Count > 0 Then
            Dim hideElements As New List(Of TORTERIOIfcElement)

            For Each dgvRow As DataGridViewRow In dgvIfcElements.SelectedRows
                Dim row As DataRow = dgvRow.DataBoundItem.Row
                row("Visible") = False
                hideElements.Add(row("IfcElement"))

            Next

            XMLDoc.CurrentXMLDoc.GraphDoc.IfcViewer.HideElements(hideElements)

            RefreshVisibleState()

        End If

    End Sub

    ''' <summary>
    ''' Mirrors the hide menu, with Visible set to True and one UnHideElements call for all selected
    ''' rows.
    ''' </summary>
    Private Sub ElementeAnzeigenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiUnHideElements.Click

        If dgvIfcElements.SelectedRows?.Count > 0 Then
            Dim unHideElements As New List(Of TORTERIOIfcElement)

            For Each dgvRow As DataGridViewRow In dgvIfcElements.SelectedRows
                Dim row As DataRow = dgvRow.DataBoundItem.Row
                row("Visible") = True
                unHideElements.Add(row("IfcElement"))

            Next

            XMLDoc.CurrentXMLDoc.GraphDoc.IfcViewer.UnHideElements(unHideElements)

            RefreshVisibleState()
        End If

    End Sub

    Private Sub cmdViewModeInspekt_Click(sender As Object, e As EventArgs) Handles cmdViewModeInspekt.Click

        Dim gDoc As ISHGDocument = XMLDoc.CurrentXMLDoc?.GraphDoc

        ' SetCameraModeInspect is called only while a current document with a viewer exists.
        If gDoc?.IfcViewer IsNot Nothing Then
            gDoc.IfcViewer.SetCameraModeInspect()
        End If

    End Sub

    Private Sub cmdTransparent_Click(sender As Object, e As EventArgs)

    End Sub

#End Region


#Region "Ifc-Stile"


    ''' <summary>
    ''' Builds one row per style in ifcViewer.IfcStyles. Color and ColorNew hold the text from
    ''' ToRgbByteString, ColorNew stays empty when the style has no override, and ifcStyle keeps the
    ''' style object that the context menu and cell formatting read and change.
    ''' </summary>
    Private Sub FillStyles(ifcViewer As IIfcViewer)

        Dim ifcStyleTable = New DataTable("ifcStyles")

        ifcStyleTable.Columns.Add("StyleId", GetType(Integer))
        ifcStyleTable.Columns.Add("Name", GetType(String))
        ifcStyleTable.Columns.Add("Color", GetType(String))
        ifcStyleTable.Columns.Add("ColorNew", GetType(String))
        ifcStyleTable.Columns.Add("ifcStyle", GetType(TORTERIOIfcStyle))

        For Each s In ifcViewer.IfcStyles

            Dim row As DataRow = ifcStyleTable.NewRow()

            row("StyleId") = s.IfcEntityId
            row("Name") = s.Name
            row("Color") = s.Color.ToRgbByteString()
            row("ColorNew") = If(s.ColorOverride.HasValue, s.ColorOverride.Value.ToRgbByteString, "")
            row("ifcStyle") = s

            ifcStyleTable.Rows.Add(row)

        Next

        ifcStyleTable.AcceptChanges()

        dgvIfcStyles.AutoGenerateColumns = False

        dgvIfcStyles.DataSource = ifcStyleTable

    End Sub

    ''' <summary>
    ''' Set colour: the dialog starts from the first selected row's base colour, and the chosen
    ''' colour becomes the override of every selected style, with its ColorNew text rewritten;
    ''' cancelling the dialog changes nothing. Reset clears the override and the text for every
    ''' selected row.
    ''' </summary>
    Private Sub cmnuIfcStyles_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles cmnuIfcStyles.ItemClicked

        If e.ClickedItem Is mnuSetColor Then

            If dgvIfcStyles.SelectedRows.Count > 0 Then

                Dim ifcStyle As TORTERIOIfcStyle = CType(dgvIfcStyles.SelectedRows(0).DataBoundItem, DataRowView).Item("ifcStyle")

                Dim colorDlg As New ColorDialog

                colorDlg.Color = ifcStyle.Color.ToDrawingColor(True)

                If colorDlg.ShowDialog() = DialogResult.OK Then

                    ' Change elements from selected rows...
                    For Each dgvRow As DataGridViewRow In dgvIfcStyles.SelectedRows
                        Dim dataRowView As DataRowView = dgvRow.DataBoundItem
                        ifcStyle = CType(dataRowView.Item("ifcStyle"), TORTERIOIfcStyle)
                        ifcStyle.ColorOverride = New TORTERIOIfcStyle.ColorRGBA(colorDlg.Color)
                        dataRowView("ColorNew") = ifcStyle.ColorOverride.Value.ToRgbByteString()

                    Next

                End If
            End If

        ElseIf e.ClickedItem Is mnuResetColor Then

            If dgvIfcStyles.SelectedRows IsNot Nothing Then

                ' Change elements from selected rows...
                For Each dgvRow As DataGridViewRow In dgvIfcStyles.SelectedRows
                    Dim dataRowView As DataRowView = dgvRow.DataBoundItem
                    Dim ifcStyle = CType(dataRowView.Item("ifcStyle"), TORTERIOIfcStyle)
                    ifcStyle.ColorOverride = Nothing
                    dataRowView("ColorNew") = ""

                Next

            End If


        End If

    End Sub

    ''' <summary>
    ''' Paints backgrounds only: the Color cell with the style's own colour and the ColorNew cell
    ''' with its override when one is set, leaving the byte-string text from FillStyles in place. It
    ''' runs per cell, reading the style from the bound row each time.
    ''' </summary>
    Private Sub dgvIfcStyles_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvIfcStyles.CellFormatting

        If e.RowIndex >= 0 Then

            ' Get IIfcStyle from 
            Dim ifcStyle As TORTERIOIfcStyle = CType(dgvIfcStyles.Rows(e.RowIndex).DataBoundItem, DataRowView).Item("ifcStyle")

            ' Format Color Column to show assigned color of Style
            If e.ColumnIndex = colIfcStyleColor.DisplayIndex Then

                e.CellStyle.BackColor = ifcStyle.Color.ToDrawingColor(False)

            End If

            ' Format the new color column to show assigned color of Style
            If e.ColumnIndex = colIfcStyleColorNew.DisplayIndex Then

                If ifcStyle.ColorOverride.HasValue Then

                    e.CellStyle.BackColor = ifcStyle.ColorOverride.Value.ToDrawingColor(False)

                End If

            End If

        End If

    End Sub

#End Region


    ''' <summary>
    ''' Both refresh buttons first push the class checkboxes into ExcludedIfcClasses and then call
    ''' RefreshModelView, so class changes are applied before the view is refreshed.
    ''' </summary>
    Private Sub cmdRefreshIFCView_Click(sender As Object, e As EventArgs) Handles cmdIfcRefreshView.Click, cmdRefreshIFCView.Click

        If XMLDoc.CurrentXMLDoc?.GraphDoc?.IfcViewer IsNot Nothing Then

            RefreshExcludedIfcClasses()

            XMLDoc.CurrentXMLDoc?.GraphDoc?.IfcViewer.RefreshModelView()
        End If

    End Sub

    Private Sub mnuIfcClassCheckSelected_Click(sender As Object, e As EventArgs) Handles mnuIfcClassCheckSelected.Click

        ShowHideIfcClassElements(True)

    End Sub

    Private Sub mnuIfcClassUnCheckSelected_Click(sender As Object, e As EventArgs) Handles mnuIfcClassUnCheckSelected.Click

        ShowHideIfcClassElements(False)

    End Sub

    ''' <summary>
    ''' Sets "visible" on each selected class row to show, skipping rows that already match, then
    ''' syncs ExcludedIfcClasses once for the whole table; it does not call RefreshModelView.
    ''' </summary>
    Private Sub ShowHideIfcClassElements(show As Boolean)

        Try

            If dgvIfcClasses.SelectedRows.Count > 0 Then

                For Each r As DataGridViewRow In dgvIfcClasses.SelectedRows

                    Dim rv As DataRowView = r.DataBoundItem

                    If rv("visible") <> show Then
                        rv("visible") = show

                    End If

                Next

                RefreshExcludedIfcClasses()

            End If

        Catch ex As Exception

            ShowError(GetType(PropertySearch), "Fehler beim Schalten des IFC-Elementes.", ex)

        End Try

    End Sub

    ''' <summary>
    ''' One row per key of ifcViewer.IfcClassTypes, all starting visible. The type column keeps the
    ''' System.Type that RefreshExcludedIfcClasses adds to or removes from ExcludedIfcClasses, and
    ''' ifcStyle holds a style built from the default colour with Nothing as its id. Starting every
    ''' row visible does not by itself clear exclusions already in the viewer; the next
    ''' RefreshExcludedIfcClasses does.
    ''' </summary>
    Private Sub FillIfcClasses(ifcViewer As IIfcViewer)

        Dim ifcClassTable = New DataTable("ifcClasses")

        ifcClassTable.Columns.Add("visible", GetType(Boolean))
        ifcClassTable.Columns.Add("Name", GetType(String))
        ifcClassTable.Columns.Add("Color", GetType(String))
        ifcClassTable.Columns.Add("type", GetType(System.Type))
        ifcClassTable.Columns.Add("ifcStyle", GetType(TORTERIOIfcStyle))

        For Each s As String In ifcViewer.IfcClassTypes.Keys

            Dim row As DataRow = ifcClassTable.NewRow()

            row("visible") = True
            row("Name") = s
            row("Color") = ""
            row("type") = ifcViewer.IfcClassTypes(s)

            ' GetDefaultColorFromIfcClass assigns a colour in every branch, Case Else included, so
            ' dfColor.Value below is always set.
            Dim dfColor As TORTERIOIfcStyle.ColorRGBA? = GetDefaultColorFromIfcClass(s)

            row("ifcStyle") = New TORTERIOIfcStyle(Nothing, s, dfColor.Value.R, dfColor.Value.G, dfColor.Value.B, dfColor.Value.A)

            ifcClassTable.Rows.Add(row)

        Next

        ifcClassTable.AcceptChanges()

        dgvIfcClasses.AutoGenerateColumns = False

        dgvIfcClasses.DataSource = ifcClassTable
    End Sub

    ''' <summary>
    ''' Maps an IFC class name to a fixed default colour given as components between 0 and 1; the
    ''' cases with a fourth argument also set alpha, such as 0.5 for IfcWindow and 0.2 for
    ''' IfcOpeningElement. A class not listed by its exact name falls to Case Else, which yields the
    ''' same colour as IfcWall.
    ''' </summary>
    Private Function GetDefaultColorFromIfcClass(ifcClass As String) As TORTERIOIfcStyle.ColorRGBA?

        Dim color As TORTERIOIfcStyle.ColorRGBA? = Nothing

        Select Case ifcClass

            Case "IfcWall"
                color = New TORTERIOIfcStyle.ColorRGBA(0.98, 0.92, 0.74)

            Case "IfcWallStandardCase"
                color = New TORTERIOIfcStyle.ColorRGBA(0.98, 0.92, 0.74)

            Case "IfcRoof"
                color = New TORTERIOIfcStyle.ColorRGBA(0.28, 0.24, 0.55)

            Case "IfcBeam"
                color = New TORTERIOIfcStyle.ColorRGBA(0, 0, 0.55)

            Case "IfcBuildingElementProxy"
                color = New TORTERIOIfcStyle.ColorRGBA(0.95, 0.94, 0.74)

            Case "IfcColumn"
                color = New TORTERIOIfcStyle.ColorRGBA(0, 0, 0.55)

            Case "IfcSlab"
                color = New TORTERIOIfcStyle.ColorRGBA(0.47, 0.53, 0.6)

            Case "IfcWindow"
                color = New TORTERIOIfcStyle.ColorRGBA(0.68, 0.85, 0.9, 0.5)

            Case "IfcCurtainWall"
                color = New TORTERIOIfcStyle.ColorRGBA(0.68, 0.85, 0.9, 0.4)

            Case "IfcPlate"
                color = New TORTERIOIfcStyle.ColorRGBA(0.68, 0.85, 0.9, 0.4)

            Case "IfcDoor"
                color = New TORTERIOIfcStyle.ColorRGBA(0.97, 0.19, 0)

            Case "IfcSpace"
                color = New TORTERIOIfcStyle.ColorRGBA(0.68, 0.85, 0.9, 0.4)

            Case "IfcMember"
                color = New TORTERIOIfcStyle.ColorRGBA(0.34, 0.34, 0.34)

            Case "IfcDistributionElement"
                color = New TORTERIOIfcStyle.ColorRGBA(0, 0, 0.55)

            Case "IfcFurnishingElement"
                color = New TORTERIOIfcStyle.ColorRGBA(1, 0, 0)

            Case "IfcOpeningElement"
                color = New TORTERIOIfcStyle.ColorRGBA(0.2, 0.2, 0.8, 0.2)

            Case "IfcFeatureElementSubtraction"
                color = New TORTERIOIfcStyle.ColorRGBA(1.0, 1.0, 1.0)

            Case "IfcFlowTerminal"
                color = New TORTERIOIfcStyle.ColorRGBA(0.95, 0.94, 0.74)

            Case "IfcFlowSegment"
                color = New TORTERIOIfcStyle.ColorRGBA(0.95, 0.94, 0.74)

            Case "IfcDistributionFlowElement"
                color = New TORTERIOIfcStyle.ColorRGBA(0.95, 0.94, 0.74)

            Case "IfcFlowFitting"
                color = New TORTERIOIfcStyle.ColorRGBA(0.95, 0.94, 0.74)

            Case "IfcRailing"
                color = New TORTERIOIfcStyle.ColorRGBA(0.95, 0.94, 0.74)

            Case "IfcGrid"
                color = New TORTERIOIfcStyle.ColorRGBA(1.0, 0.9, 0)

            Case Else
                color = New TORTERIOIfcStyle.ColorRGBA(0.98, 0.92, 0.74)

        End Select

        Return color

    End Function

    ''' <summary>
    ''' Only clicks in the class grid's Visible checkbox column are handled.
    ''' </summary>
    Private Sub dgvIfcClasses_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvIfcClasses.CellContentClick
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex = colIfcClassVisible.Index Then

                ' The click has only changed the cell's edit; committing it writes the row that
                ' RefreshExcludedIfcClasses reads.
                dgvIfcClasses.CommitEdit(DataGridViewDataErrorContexts.Commit)
                RefreshExcludedIfcClasses()

            End If
        Catch ex As Exception
            ShowError(GetType(PropertySearch), "Fehler beim Schalten des IFC-Elementes.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the viewer's ExcludedIfcClasses match the class grid: a type is added when its row is
    ''' unchecked and removed when checked, each only if needed, so calling it again without changes
    ''' leaves the collection as it is. It reads the table bound in FillIfcClasses and the viewer of
    ''' XMLDoc.CurrentXMLDoc without null checks, so both must exist.
    ''' </summary>
    Private Sub RefreshExcludedIfcClasses()
        Dim dt As DataTable = dgvIfcClasses.DataSource

        Dim ifcViewer As IIfcViewer = XMLDoc.CurrentXMLDoc.GraphDoc.IfcViewer

        For Each dr As DataRow In dt.Rows

            Dim ifcClassType = dr("type")

            If Not dr("visible") Then

                If Not ifcViewer.ExcludedIfcClasses.Contains(ifcClassType) Then ifcViewer.ExcludedIfcClasses.Add(ifcClassType)

            Else

                If ifcViewer.ExcludedIfcClasses.Contains(ifcClassType) Then ifcViewer.ExcludedIfcClasses.Remove(ifcClassType)

            End If

        Next

    End Sub

    ''' <summary>
    ''' Paints the class rows' backgrounds from their default-colour styles, in the same way as the
    ''' style grid.
    ''' </summary>
    Private Sub dgvIfcClasses_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvIfcClasses.CellFormatting

        If e.RowIndex >= 0 Then

            ' Get IIfcStyle from 
            Dim ifcStyle As TORTERIOIfcStyle = CType(dgvIfcClasses.Rows(e.RowIndex).DataBoundItem, DataRowView).Item("ifcStyle")

            ' Format Color Column to show assigned color of Style
            If e.ColumnIndex = colIfcClassColor.DisplayIndex Then

                e.CellStyle.BackColor = ifcStyle.Color.ToDrawingColor(False)

            End If

            ' Format the new color column to show assigned color of Style
            If e.ColumnIndex = colIfcStyleColorNew.DisplayIndex Then

                If ifcStyle.ColorOverride.HasValue Then

                    e.CellStyle.BackColor = ifcStyle.ColorOverride.Value.ToDrawingColor(False)

                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Only the "PropertyColor_SetColoringOnOff" key is acted on; colouring counts as on only when
    ''' the new value compares equal to the text "True", and any other value turns it off.
    ''' </summary>
    Private Sub OnSessionValueChanged(sender As Object, e As SessionValueChangedEventArgs)

        Select Case e.Key

            Case "PropertyColor_SetColoringOnOff"

                Dim isEnabled As Boolean = (e.NewValue = "True")
                OnColorIfcElements(isEnabled)

        End Select

    End Sub

    ''' <summary>
    ''' Replaces every per-element style: ElementIfcStyles is cleared first, so switching off leaves
    ''' none and switching on rebuilds from scratch, and RefreshModelView runs in both cases
    ''' whenever a viewer exists. Data flows from the session's selected category/name pairs,
    ''' through the collected values keyed by graph object, to GlobalIds and then to viewer entity
    ''' labels grouped by colour.
    ''' </summary>
    Private Sub OnColorIfcElements(coloringEnabled As Boolean)

        Dim gDoc As ISHGDocument = XMLDoc.CurrentXMLDoc?.GraphDoc
        Dim ifcViewer As IIfcViewer = gDoc?.IfcViewer

        If gDoc IsNot Nothing AndAlso ifcViewer IsNot Nothing Then

            ifcViewer.ElementIfcStyles.Clear()

            If coloringEnabled Then 'change color

                Dim colorProperty As String = CType(SessionService.Get("PropertyColor_SetColorProperty"), String)
                ' The collected data comes from another plug-in through
                ' PlugInManager.QueryInformation; when it is Nothing or no property is selected,
                ' no style is built but the view is still refreshed.
                Dim collectedData As Dictionary(Of String, Dictionary(Of String, PropertyValue)) = PlugInManager.QueryInformation("CollectedData", "GarlaRen.DRARALIODataCollector", "color")

                If colorProperty <> String.Empty AndAlso collectedData IsNot Nothing Then

                    If gDoc IsNot Nothing Then

                        ' The separator is turned into single characters, so every '|' splits, and
                        ' RemoveEmptyEntries drops the gaps: "A;X||B;Y" gives "A;X" and "B;Y". A
                        ' '|' inside a category or name splits it as well.
                        Dim selectedCategories As String() = colorProperty.Split("||".ToCharArray, StringSplitOptions.RemoveEmptyEntries)

                        Dim lstSelectedCategories As New List(Of Tuple(Of String, String))

                        For Each selectedCategory As String In selectedCategories

                            ' Each entry must contain a ';', since p(1) is read; text after a
                            ' second ';' is ignored.
                            Dim p As String() = selectedCategory.Split(";")

                            lstSelectedCategories.Add(New Tuple(Of String, String)(p(0), p(1)))

                        Next

                        ' Built once per call so each collected key resolves to a GlobalId by
                        ' lookup rather than by scanning all graph objects.
                        Dim globalIdDict As Dictionary(Of String, Tuple(Of String, ISHGBase)) = BuildGlobalIdDictFromGraphDoc(gDoc)

                        ' Groups viewer entity labels by the packed integer colour of the matching
                        ' property value, so each distinct colour later becomes one style.
                        Dim colorDict As New Dictionary(Of Integer, List(Of Integer))
                        For Each key As String In collectedData.Keys

                            ' A collected key is used only if GraphObjects contains it; the same
                            ' key then looks up globalIdDict, which is keyed by graph object Name.
                            If gDoc.GraphObjects.ContainsKey(key) Then

                                Dim graphObject As ISHGBase = gDoc.GraphObjects(key)

                                'get dictionary of detected data from the collected data for the element/annotationtype/layer...
                                Dim categoriesOfLayer As Dictionary(Of String, PropertyValue) = collectedData(key)

                                'loop through the selected categories to get the color property
                                For Each category As PropertyValue In categoriesOfLayer.Values
                                    For Each selectedCategoryTuple As Tuple(Of String, String) In lstSelectedCategories

                                        ' Both halves of the entry must match: the category and
                                        ' the property name.
                                        If category.Category = selectedCategoryTuple.Item1 AndAlso category.Name = selectedCategoryTuple.Item2 Then

                                            ' Check First if ifcElement with same GlobalId exists
                                            If globalIdDict.ContainsKey(key) Then
                                                Dim globalId As String = globalIdDict(key).Item1
                                                ' Elements whose GlobalId the viewer does not hold
                                                ' are skipped; one label can land under several
                                                ' colours when several selected properties match the
                                                ' same object.
                                                If ifcViewer.Elements.ContainsKey(globalId) Then
                                                    Dim ifcElement As TORTERIOIfcElement = ifcViewer.Elements(globalId)
                                                    If Not colorDict.ContainsKey(category.Color_Int) Then
                                                        colorDict.Add(category.Color_Int, New List(Of Integer))
                                                    End If

                                                    colorDict(category.Color_Int).Add(ifcElement.EntityLabel)
                                                End If
                                            End If

                                        End If

                                    Next

                                Next
                            End If

                        Next

                        ' Styles get consecutive ids from this starting value, one per distinct
                        ' colour in dictionary order: the first colour 1000000, the next 1000001.
                        Dim styleId As Integer = 1000000

                        If colorDict.Count > 0 Then
                            For Each c As Integer In colorDict.Keys

                                ' Color.FromArgb(Integer) unpacks the 32-bit value into alpha,
                                ' red, green and blue bytes; each is divided by 255, so a byte of
                                ' 255 becomes 1.0 and 51 becomes 0.2, the same 0-to-1 scale used
                                ' by GetDefaultColorFromIfcClass.
                                Dim clr As Color = Color.FromArgb(c)

                                Dim ifcStyle = New TORTERIOIfcStyle(styleId, "", CSng(clr.R / 255), CSng(clr.G / 255), CSng(clr.B / 255), CSng(clr.A / 255))

                                For Each elementId As Integer In colorDict(c)

                                    ' An element that matches several entries keeps the style of
                                    ' the last colour.
                                    ifcViewer.ElementIfcStyles(elementId) = ifcStyle

                                Next

                                styleId += 1

                            Next
                        End If
                    End If
                End If
            End If

            ifcViewer.RefreshModelView()

        End If

    End Sub


    ''' <summary>
    ''' Maps each graph object's Name to its GLOBALID attribute value and the object itself, read
    ''' from the TORTERIOGraphNode in AttachedObjects. Objects without such a node, without a
    ''' GLOBALID field or with an empty value are left out, and for a Name seen twice the first
    ''' object wins.
    ''' </summary>
    Private Function BuildGlobalIdDictFromGraphDoc(graphDoc As ISHGDocument) As Dictionary(Of String, Tuple(Of String, ISHGBase))

        Dim result As New Dictionary(Of String, Tuple(Of String, ISHGBase))

        For Each go As ISHGBase In graphDoc.GraphObjects

            Dim gn As TORTERIOGraphNode = CType(go.AttachedObjects, TORTERIOGraphNode)

            If gn IsNot Nothing AndAlso gn.ThemeFieldValColl IsNot Nothing AndAlso gn.ThemeFieldValColl.ContainsKey("GLOBALID") Then

                ' Name GlobalId aus Attribut "GLOBALID" ermitteln...
                Dim globalId As String = gn.ThemeFieldValColl("GLOBALID")

                If globalId <> String.Empty AndAlso Not result.ContainsKey(go.Name) Then
                    result.Add(go.Name, New Tuple(Of String, ISHGBase)(globalId, go))
                End If

            End If

        Next

        Return result

    End Function

    ''' <summary>
    ''' Checked sets the viewer's GlobalAlphaOverride to 0.65 and unchecked to 0.0; RefreshModelView
    ''' is not called here.
    ''' </summary>
    Private Sub chkTransparentMode_CheckedChanged(sender As Object, e As EventArgs) Handles chkTransparentMode.CheckedChanged
        Dim ifcViewer As IIfcViewer = XMLDoc.CurrentXMLDoc?.GraphDoc.IfcViewer
        If ifcViewer IsNot Nothing Then
            If chkTransparentMode.Checked Then
                ifcViewer.GlobalAlphaOverride = 0.65
            Else
                ifcViewer.GlobalAlphaOverride = 0.0
            End If
        End If
    End Sub
End Class
