' Lets the user find drawing elements by the values of their collected properties. A load button
' fetches per-element property data from another plug-in and fills two category lists. Picking a
' category fills the property list, and picking a property fills the value list from the elements
' of the current drawing. The search then matches each graph object by RKVId and by name against
' that data and lists the hits, with an optional second value per hit. Hits can be zoomed to or
' selected in the drawing, and the load button must run first since every later step reads
' m_CollectedData.
Option Explicit On

Imports TORTERIO.TORTERIO2DEngine
Imports TORTERIO.XMLStructure
Imports TORTERIO.PlugInLib
Imports TORTERIO.BLL
Imports TORTERIO.TORTERIOCollections
Imports TORTERIO.TORTERIO2DEngine.TORTERIOGraphObjects
Imports TORTERIO.TORTERIO2DEngine.TORTERIODocuments
Imports TORTERIO.XMLStructure.XMLElements.Color
Imports TORTERIO.XMLStructure.XMLElements
Imports TORTERIO.XMLStructure.XMLElements.Components
Imports System.ComponentModel
Imports Microsoft.VisualBasic.Strings
Imports System.Collections.Generic
''' <summary>
''' User control hosted by the plug-in library; the attribute supplies its title and description,
''' and the fields below keep the loaded data and the last search result between clicks.
''' </summary>
<TORTERIO.PlugInLib.PlugInInfo("Eigenschaften Suchen", True, "Suche Elemente anhand ihrer Eigenschaften.")> _
Public Class PropertySearch
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

    'Speichertand für die Liste der El's mit RKVId, Eigenschaft und Wert
    Private m_CollectedData As Dictionary(Of String, Dictionary(Of String, TORTERIO.PropertyValue))
    'Liste aller vorhandenen Komponenten-Kategiore mit allen Eigenschaften
    Private m_Categories As SortedList
    'Alle Kategorien als String-Collection (für dropdown)
    Private m_Cats() As String
    'Datatable für Liste der Properties der selektierten Kategorie (schlage Liste)
    Private m_Properties As DataTable
    'Hashtable zum schnellen ermitteln, ob ein Eintrag bereits in der Propertyliste (m_Properties) vorhanden ist.
    Private m_PropertiesKey As Hashtable
    'Liste der selektierten Kategorie
    Private m_SelectedCategories As New System.Collections.Specialized.StringCollection
    'Liste der selektierten Properties
    Private m_SelectedProperties As New System.Collections.Specialized.StringCollection
    'String-Collection mit den gesuchten Texten (Eigenschaft.Wert)
    Private m_SearchedText As New System.Collections.Specialized.StringDictionary
    'Liste mit den gefundenen RootWerten als FoundElement.Value und den zugehörigen Element als Basis
    Private m_FoundObjects As List(Of FoundObject)
    ''' <summary>
    ''' Index of the last list column clicked; a second click on the same column flips the sort
    ''' direction.
    ''' </summary>
    Private m_SortedCol As Integer = 1

    ''' <summary>
    ''' Enthält alle verschiedenen Werte uter der Kategorie der Eigenschaft und dem Namen der Eigenschaft
    ''' </summary>
    ''' <remarks></remarks>
    Private m_DifferentPropertyValues As Dictionary(Of String, Dictionary(Of String, List(Of String)))
    'Wenn false, können keine Combobox-Auswahlen geändert werden.
    Private m_AllowChanges As Boolean = True

    ''' <summary>
    ''' Registers the help namespace from this type so the help button can resolve its topic.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        hlp.InitializeHelpNamespaceFromType(GetType(PropertySearch))

    End Sub

    Private Sub PropertySearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Gives the hosting form the plug-in icon, built from the bitmap resource through its icon
        ' handle.
        ParentForm.Icon = System.Drawing.Icon.FromHandle(My.Resources.PlugInIcon.GetHicon)
        Call XMLDocChanged(TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc)
    End Sub

    Private Sub cmdLoadCollectedValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoadCollectedValues.Click
        Try

            ' Asks the data collector plug-in for its collected data through the plug-in manager;
            ' the rest of the control reads this dictionary, so nothing works until this has run.
            m_CollectedData = PlugInManager.QueryInformation("CollectedData", "GarlaRen.DRARALIODataCollector", "color")
            ' Rebuilds the distinct-value table first so the property list can show value counts
            ' as soon as a category is picked.
            GetDifferentPropertyValues()
            ' The category list is only created when Nothing, so categories from an earlier load
            ' stay in it and new ones are added.
            If m_Categories Is Nothing Then m_Categories = New SortedList

            For Each Properties As Dictionary(Of String, TORTERIO.PropertyValue) In m_CollectedData.Values
                For Each Prop As TORTERIO.PropertyValue In Properties.Values
                    ' SortedList keeps categories alphabetically and Contains stops duplicates,
                    ' since many elements share a category.
                    If Not m_Categories.Contains(Prop.Category) Then m_Categories.Add(Prop.Category, Prop.Category)
                Next
            Next

            cmbCategory.Enabled = True

            ' Sized Count + 1 because VB array bounds are upper bounds: with 3 categories the
            ' array has slots 0 to 3, the keys go to 1 to 3 and slot 0 holds the placeholder.
            Dim tmpCat(m_Categories.Count) As String
            m_Categories.Keys.CopyTo(tmpCat, 1)
            tmpCat(0) = "Bitte wählen..."
            cmbCategory.DataSource = tmpCat

            ' A separate copy is bound to the second combo; binding one array to two combos would
            ' share one currency manager and keep both selections in sync.
            Dim tmpCat2(tmpCat.Length - 1) As String
            tmpCat.CopyTo(tmpCat2, 0)
            cmbCategory2.Enabled = True
            cmbCategory2.DataSource = tmpCat2

        Catch ex As Exception
            ' Any failure while loading leaves only the first category combo disabled.
            cmbCategory.Enabled = False
        End Try
    End Sub

    Private Sub cmbCategory_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCategory.SelectedValueChanged
        ' Ignores the placeholder entry and the empty value seen while the combo is being bound.
        If cmbCategory.SelectedValue IsNot Nothing AndAlso cmbCategory.SelectedValue <> String.Empty AndAlso cmbCategory.SelectedValue <> "Bitte wählen..." Then

            ' The table and its key set are built once and reused; each category change only
            ' clears their rows.
            If m_Properties Is Nothing Then
                m_Properties = New DataTable
                m_Properties.Columns.Add("Category", GetType(String))
                m_Properties.Columns.Add("PropertyName", GetType(String))
                m_Properties.Columns.Add("PropertyDisplayName", GetType(String))
                m_Properties.Columns.Add("PropertySort", GetType(String))
                m_Properties.Columns.Add("Display", GetType(String))
                m_PropertiesKey = New Hashtable
            End If

            m_Properties.Clear()
            m_PropertiesKey.Clear()

            Dim cat As String = cmbCategory.SelectedValue

            For Each Properties As Dictionary(Of String, TORTERIO.PropertyValue) In m_CollectedData.Values
                For Each Prop As TORTERIO.PropertyValue In Properties.Values
                    ' m_PropertiesKey makes the property name unique, so the first element seen
                    ' with a name supplies its display name.
                    If Prop.Category = cat AndAlso Not m_PropertiesKey.Contains(Prop.Name) Then
                        Dim dr As DataRow = m_Properties.NewRow
                        dr("Category") = cmbCategory.SelectedValue
                        dr("PropertyName") = Prop.Name
                        dr("PropertyDisplayName") = Prop.DisplayName
                        dr("PropertySort") = Prop.DisplayName
                        m_Properties.Rows.Add(dr)
                        m_PropertiesKey.Add(Prop.Name, Nothing)

                        Try
                            If m_DifferentPropertyValues IsNot Nothing AndAlso m_DifferentPropertyValues.ContainsKey(cat) AndAlso m_DifferentPropertyValues(cat).ContainsKey(Prop.Name) Then
                                ' Appends the number of distinct non-empty values, e.g. a property
                                ' with values Red, Blue and Green shows as its display name
                                ' followed by (3).
                                dr("Display") = dr("PropertyDisplayName") & " (" & m_DifferentPropertyValues(cat)(Prop.Name).Count & ")"
                            Else
                                dr("Display") = dr("PropertyDisplayName")
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Next

            cmbProperties.Enabled = True
            ' Data source is cleared before the member names are set so the combo doesn't bind to
            ' the old view with new members.
            cmbProperties.DataSource = Nothing
            cmbProperties.DisplayMember = "Display"
            cmbProperties.ValueMember = "PropertyName"

            Dim drAll As DataRow = m_Properties.NewRow
            drAll.Item("PropertyDisplayName") = "Alle Eigenschaften"
            drAll.Item("Display") = "Alle Eigenschaften"
            drAll.Item("Category") = "Alle Eigenschaften"
            drAll.Item("PropertyName") = "___ALL"
            ' Sort key chosen so this row sorts right after the placeholder, which shares the
            ' underscore prefix but has B before Z.
            drAll.Item("PropertySort") = "___ZLL"
            ' Insert position doesn't matter for display, as the view below sorts all rows by
            ' PropertySort.
            m_Properties.Rows.InsertAt(drAll, 0)

            drAll = m_Properties.NewRow
            drAll.Item("PropertyDisplayName") = "Bitte wählen..."
            drAll.Item("Display") = "Bitte wählen..."
            drAll.Item("Category") = "Bitte wählen..."
            drAll.Item("PropertyName") = "___Bitte wählen..."
            drAll.Item("PropertySort") = "___Bitte wählen..."
            m_Properties.Rows.InsertAt(drAll, 0)


            ' The view sorts by PropertySort, which holds display names for ordinary rows and the
            ' underscore keys for the two extra rows.
            cmbProperties.DataSource = New System.Data.DataView(m_Properties, "", "PropertySort", DataViewRowState.CurrentRows)
        Else
            ' A placeholder or empty category unbinds the property list.
            cmbProperties.DataSource = Nothing
        End If
    End Sub

    Private Sub cmbCategory2_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCategory2.SelectedValueChanged
        ' The second property list is built by the shared helper without the all-properties row.
        FillPropertiesCombo(cmbCategory2, cmbProperty2)
    End Sub

    Private Sub cmbProperties_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProperties.SelectedValueChanged
        Try

            ' A real property enables the value list and the search; the placeholder key or an
            ' empty value disables both and empties the values.
            If cmbProperties.SelectedValue IsNot Nothing AndAlso cmbProperties.SelectedValue <> String.Empty AndAlso cmbProperties.SelectedValue <> "___Bitte wählen..." Then
                cmbValue.Enabled = True
                cmdSearch.Enabled = True
                ' Fills the value dropdown from the current drawing for the chosen property.
                GetValuesFromItems()
            Else
                cmbValue.Items.Clear()
                cmbValue.Enabled = False
                cmdSearch.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds category, property name and list of distinct values from m_CollectedData, reused by
    ''' the property list for its value counts.
    ''' </summary>
    Private Sub GetDifferentPropertyValues()
        Try

            If m_DifferentPropertyValues Is Nothing Then
                m_DifferentPropertyValues = New Dictionary(Of String, Dictionary(Of String, List(Of String)))
            Else
                ' Cleared rather than recreated on a reload so the same instance is kept.
                m_DifferentPropertyValues.Clear()
            End If

            If m_CollectedData IsNot Nothing Then
                For Each rkv As String In m_CollectedData.Keys
                    For Each propname As String In m_CollectedData(rkv).Keys
                        Dim prop As TORTERIO.PropertyValue = m_CollectedData(rkv)(propname)
                        If Not m_DifferentPropertyValues.ContainsKey(prop.Category) Then
                            m_DifferentPropertyValues.Add(prop.Category, New Dictionary(Of String, List(Of String)))
                        End If
                        If Not m_DifferentPropertyValues(prop.Category).ContainsKey(prop.Name) Then
                            ' Entries are created even when no value is non-empty, so such a
                            ' property gets a count of 0 rather than no count.
                            m_DifferentPropertyValues(prop.Category).Add(prop.Name, New List(Of String))
                        End If
                        ' Nothing and empty values are not counted as distinct values.
                        If prop.Value IsNot Nothing AndAlso prop.Value.ToString <> String.Empty Then
                            ' List.Contains is a linear, case-sensitive check, so Red and red
                            ' count as two values.
                            If Not m_DifferentPropertyValues(prop.Category)(prop.Name).Contains(prop.Value) Then
                                m_DifferentPropertyValues(prop.Category)(prop.Name).Add(prop.Value)
                            End If
                        End If
                    Next
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Lists each distinct value of the selected property among the elements of the current
    ''' drawing, looked up by RKVId and then by name.
    ''' </summary>
    Private Sub GetValuesFromItems()
        Try

            cmbValue.Items.Clear()

            ' Hashtable of values already added, so each value appears once in the dropdown even
            ' if many elements share it.
            Dim ht As New Hashtable
            For Each TORTERIOEl As ISHGBase In TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.GraphObjects
                If TORTERIOEl.RKVId IsNot Nothing AndAlso m_CollectedData.ContainsKey(TORTERIOEl.RKVId) Then
                    Dim PropValue As String = Nothing

                    Dim Props As Dictionary(Of String, TORTERIO.PropertyValue) = m_CollectedData(TORTERIOEl.RKVId)
                    If cmbProperties.SelectedValue <> "__ALL" AndAlso Props.ContainsKey(cmbProperties.SelectedValue) Then
                        PropValue = Props(cmbProperties.SelectedValue).Value
                        ' This branch keeps empty strings but skips Nothing.
                        If PropValue IsNot Nothing AndAlso Not ht.ContainsKey(PropValue) Then
                            cmbValue.Items.Add(PropValue)
                            ht.Add(PropValue, Nothing)
                        End If
                    End If
                End If
                If m_CollectedData.ContainsKey(TORTERIOEl.Name) Then
                    Dim PropValue As String = Nothing

                    Dim Props As Dictionary(Of String, TORTERIO.PropertyValue) = m_CollectedData(TORTERIOEl.Name)
                    If cmbProperties.SelectedValue <> "__ALL" AndAlso Props.ContainsKey(cmbProperties.SelectedValue) Then
                        PropValue = Props(cmbProperties.SelectedValue).Value
                        ' In VB a Nothing string equals String.Empty, so this branch skips both
                        ' Nothing and empty values.
                        If PropValue <> String.Empty AndAlso Not ht.ContainsKey(PropValue) Then
                            cmbValue.Items.Add(PropValue)
                            ht.Add(PropValue, Nothing)
                        End If
                    End If
                End If
            Next
            ' Sorting is switched on after filling, which orders the items alphabetically.
            cmbValue.Sorted = True

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds a sorted property list for the category chosen in cmbCat, with a leading placeholder
    ''' row and, when AlleProps is True, an all-properties row.
    ''' </summary>
    Private Sub FillPropertiesCombo(ByVal cmbCat As ComboBox, ByVal cmbProp As ComboBox, Optional ByVal AlleProps As Boolean = False)
        If cmbCat.SelectedValue IsNot Nothing AndAlso cmbCat.SelectedValue <> String.Empty AndAlso cmbCat.SelectedValue <> "Bitte wählen..." Then
            Dim mProp As New DataTable
            ' Dedupes by property name, as in the first property list.
            Dim mPropKey As New Hashtable

            mProp.Columns.Add("Category", GetType(String))
            mProp.Columns.Add("PropertyName", GetType(String))
            mProp.Columns.Add("PropertyDisplayName", GetType(String))
            mProp.Columns.Add("PropertySort", GetType(String))

            Dim cat As String = cmbCat.SelectedValue

            For Each Properties As Dictionary(Of String, TORTERIO.PropertyValue) In m_CollectedData.Values
                For Each prop As TORTERIO.PropertyValue In Properties.Values
                    If prop.Category = cat AndAlso Not mPropKey.Contains(prop.Name) Then
                        Dim dr As DataRow = mProp.NewRow
                        dr("Category") = cmbCat.SelectedValue
                        dr("PropertyName") = prop.Name
                        dr("PropertyDisplayName") = prop.DisplayName
                        dr("PropertySort") = prop.DisplayName
                        mProp.Rows.Add(dr)
                        mPropKey.Add(prop.Name, Nothing)
                    End If
                Next
            Next

            cmbProp.Enabled = True
            cmbProp.DataSource = Nothing
            ' No Display column here, so this list shows plain display names without value counts.
            cmbProp.DisplayMember = "PropertyDisplayName"
            cmbProp.ValueMember = "PropertyName"

            If AlleProps = True Then
                Dim drAll As DataRow = mProp.NewRow
                drAll.Item("PropertyDisplayName") = "Alle Eigenschaften"
                drAll.Item("Category") = "Alle Eigenschaften"
                drAll.Item("PropertyName") = "___ALL"
                drAll.Item("PropertySort") = "___ZLL"
                mProp.Rows.InsertAt(drAll, 0)
            End If

            Dim drAll2 As DataRow = mProp.NewRow
            drAll2.Item("PropertyDisplayName") = "Bitte wählen..."
            drAll2.Item("Category") = "Bitte wählen..."
            drAll2.Item("PropertyName") = "___Bitte wählen..."
            drAll2.Item("PropertySort") = "___Bitte wählen..."
            mProp.Rows.InsertAt(drAll2, 0)

            ' Sorting by PropertySort puts the placeholder first, as in the first property list.
            cmbProp.DataSource = New System.Data.DataView(mProp, "", "PropertySort", DataViewRowState.CurrentRows)
        Else
            cmbProp.DataSource = Nothing
        End If
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try

            ' An empty or blank value becomes the wildcard *, which matches every value including
            ' empty ones.
            If Microsoft.VisualBasic.Strings.Trim(cmbValue.Text) = String.Empty Then
                cmbValue.Text = "*"
            End If

            Dim AllElements As TORTERIOHashArrayList = TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.GraphObjects

            If m_FoundObjects Is Nothing Then m_FoundObjects = New List(Of FoundObject)
            ' The previous result is discarded on each search.
            m_FoundObjects.Clear()
            lstFound.Items.Clear()
            ' Each element is looked up twice, by RKVId and by name, so one element can yield two
            ' hits when both keys are in the collected data.
            For Each TorterioEl As TORTERIO.TORTERIO2DEngine.TORTERIOGraphObjects.ISHGBase In AllElements
                'Ermitteln, welche der beiden Props selektiert wurde.
                Dim Props1 As Dictionary(Of String, TORTERIO.PropertyValue) = Nothing
                Dim Props2 As Dictionary(Of String, TORTERIO.PropertyValue) = Nothing
                If TorterioEl.RKVId IsNot Nothing AndAlso m_CollectedData.ContainsKey(TorterioEl.RKVId) Then Props1 = m_CollectedData(TorterioEl.RKVId)
                If TorterioEl.Name IsNot Nothing AndAlso m_CollectedData.ContainsKey(TorterioEl.Name) Then Props2 = m_CollectedData(TorterioEl.Name)

                If Props1 IsNot Nothing Then
                    If cmbProperties.SelectedValue = "___ALL" Then
                        For Each PropValue As TORTERIO.PropertyValue In Props1.Values
                            ' Case-insensitive wildcard match: both sides are lowered before Like,
                            ' so value Red and pattern r* match; appending an empty string turns
                            ' Nothing into an empty string.
                            If PropValue.Category = cmbCategory.SelectedValue AndAlso (PropValue.Value & "").ToLower Like cmbValue.Text.ToLower Then
                                m_FoundObjects.Add(New FoundObject(TorterioEl, PropValue, PropValue.Value))
                            End If
                        Next
                    Else
                        ' A single property is tested without a category check here; hits in other
                        ' categories are removed after the loop.
                        If Props1.ContainsKey(cmbProperties.SelectedValue) AndAlso (Props1(cmbProperties.SelectedValue).Value & "").ToLower Like cmbValue.Text.ToLower Then
                            Dim Value2 As String = ""
                            ' The second value is taken from the same property set first and from
                            ' the element's other set otherwise; it stays empty when neither has
                            ' it.
                            If cmbProperty2.SelectedValue IsNot Nothing AndAlso Props1.ContainsKey(cmbProperty2.SelectedValue) Then
                                Value2 = Props1(cmbProperty2.SelectedValue).Value
                            ElseIf cmbProperty2.SelectedValue IsNot Nothing AndAlso Props2 IsNot Nothing AndAlso Props2.ContainsKey(cmbProperty2.SelectedValue) Then
                                Value2 = Props2(cmbProperty2.SelectedValue).Value
                            End If
                            m_FoundObjects.Add(New FoundObject(TorterioEl, Props1(cmbProperties.SelectedValue), Props1(cmbProperties.SelectedValue).Value, Value2))
                        End If
                    End If
                End If

                If Props2 IsNot Nothing Then
                    If cmbProperties.SelectedValue = "___ALL" Then
                        For Each PropValue As TORTERIO.PropertyValue In Props2.Values
                            If PropValue.Category = cmbCategory.SelectedValue AndAlso (PropValue.Value & "").ToLower Like cmbValue.Text.ToLower Then
                                m_FoundObjects.Add(New FoundObject(TorterioEl, PropValue, PropValue.Value))
                            End If
                        Next
                    Else
                        ' Same test as above for the set found by element name.
                        If Props2.ContainsKey(cmbProperties.SelectedValue) AndAlso (Props2(cmbProperties.SelectedValue).Value & "").ToLower Like cmbValue.Text.ToLower Then
                            Dim Value2 As String = ""
                            If cmbProperty2.SelectedValue IsNot Nothing AndAlso Props2.ContainsKey(cmbProperty2.SelectedValue) Then
                                Value2 = Props2(cmbProperty2.SelectedValue).Value
                            ElseIf cmbProperty2.SelectedValue IsNot Nothing AndAlso Props1 IsNot Nothing AndAlso Props1.ContainsKey(cmbProperty2.SelectedValue) Then
                                Value2 = Props1(cmbProperty2.SelectedValue).Value
                            End If
                            m_FoundObjects.Add(New FoundObject(TorterioEl, Props2(cmbProperties.SelectedValue), Props2(cmbProperties.SelectedValue).Value, Value2))
                        End If
                    End If
                End If
            Next

            'Objekte herrausfiltern, die ev. in der gleichen RootValue-Kategorie sind, aber nicht übereinstimmern,
            'Beispiel: PEU_ARM_FREM
            For i As Integer = m_FoundObjects.Count - 1 To 0 Step -1
                ' Walks backwards so RemoveAt never shifts an entry that has not been checked yet.
                If m_FoundObjects(i).RootValue.Category <> cmbCategory.SelectedValue Then
                    m_FoundObjects.RemoveAt(i)
                End If
            Next

            ' The count shown is the one after the category filter.
            lblFoundElements.Text = "Gefundene Elemente (" & m_FoundObjects.Count & "):"

            If m_FoundObjects.Count > 0 Then
                lstFound.SuspendLayout()
                Dim i As Integer = 0
                ' Items are built into an array and added in one AddRange call while layout is
                ' suspended.
                Dim lstItems(m_FoundObjects.Count - 1) As ListViewItem
                For Each FoundObj As FoundObject In m_FoundObjects
                    Dim BaseObj As ISHGBase = FoundObj.Base
                    ' The first column shows the RKVId; the Tag keeps the element so zoom and
                    ' select can get it back from the list item.
                    Dim OneItem As New ListViewItem(BaseObj.RKVId)
                    OneItem.Tag = FoundObj.Base
                    OneItem.SubItems.Add(FoundObj.Value)
                    OneItem.SubItems.Add(FoundObj.Value2)
                    lstItems(i) = OneItem
                    i += 1
                Next
                lstFound.Items.AddRange(lstItems)
                ' The sorter is set after the items are in place, which sorts the list with the
                ' current column index.
                lstFound.ListViewItemSorter = New Sorter
                lstFound.ResumeLayout()
            End If

            ' Selects all hits in the drawing when the checkbox is ticked.
            If chkMarkFound.Checked Then MarkFoundObjects()

        Catch ex As Exception
            ' Resumes layout in case the failure happened between suspend and resume.
            lstFound.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the drawing selection with all found elements.
    ''' </summary>
    Private Sub MarkFoundObjects()
        Try

            TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.DeselectObjects()
            ' Selection changes are grouped in one transaction; End is also reached when nothing
            ' was found, pairing every Begin.
            TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.BeginSelectTransaction()
            If m_FoundObjects.Count > 0 Then
                Dim tmpSelectMode As ISHGDocument.SelectionModeEnum = TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.SelectionMode
                ' Add-to-selection mode makes each SelectMe extend the selection instead of
                ' replacing it; the previous mode is restored afterwards.
                TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.SelectionMode = ISHGDocument.SelectionModeEnum.AddToSelection
                For Each FoundObj As FoundObject In m_FoundObjects
                    FoundObj.Base.SelectMe(False)
                Next
                TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.SelectionMode = tmpSelectMode
            End If
            TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.EndSelectTransaction()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the drawing selection with the one given element.
    ''' </summary>
    Private Sub MarkSingleObject(ByVal BaseObj As ISHGBase)
        Try

            TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.DeselectObjects()
            BaseObj.SelectMe(False)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub ExtDraw(ByVal sender As Object, ByVal e As TORTERIO.TORTERIO2DEngine.TORTERIODocuments.ExternalDrawObjectsEventArgs)
        Dim doc As TORTERIO.TORTERIO2DEngine.TORTERIODocuments.ISHGDocument = CType(sender, TORTERIO.TORTERIO2DEngine.TORTERIODocuments.ISHGDocument)
    End Sub

    ''' <summary>
    ''' Returns True when any of the row's five test columns that is not DBNull passes; each ElseIf
    ''' runs only after the previous tests failed.
    ''' </summary>
    Public Function CompareString(ByVal dr As DataRow, ByVal PropertyValue As String) As Boolean
        Dim bPass As Boolean = False

        If Not IsDBNull(dr("PropertyValue")) AndAlso dr("PropertyValue").ToString = PropertyValue Then
            bPass = True
        ElseIf Not IsDBNull(dr("PropertyValueGT")) AndAlso dr("PropertyValueGT").ToString >= PropertyValue Then
            bPass = True
        ElseIf Not IsDBNull(dr("PropertyValueLT")) AndAlso dr("PropertyValueLT").ToString <= PropertyValue Then
            bPass = True
        ElseIf Not IsDBNull(dr("PropertyValueNEqu")) AndAlso dr("PropertyValueNEqu").ToString <> PropertyValue Then
            bPass = True
        ElseIf Not IsDBNull(dr("PropertyValueLike")) AndAlso PropertyValue Like dr("PropertyValueLike").ToString Then
            bPass = True
        End If
        CompareString = bPass
    End Function

    ''' <summary>
    ''' Same five tests as CompareString, with row values converted by CDbl before comparing to the
    ''' input.
    ''' </summary>
    Public Function CompareDouble(ByVal dr As DataRow, ByVal PropertyValue As Double) As Boolean
        Dim bPass As Boolean = False

        If Not IsDBNull(dr("PropertyValue")) AndAlso CDbl(dr("PropertyValue")) = PropertyValue Then
            bPass = True
        ElseIf Not IsDBNull(dr("PropertyValueGT")) AndAlso CDbl(dr("PropertyValueGT")) >= PropertyValue Then
            bPass = True
        ElseIf Not IsDBNull(dr("PropertyValueLT")) AndAlso CDbl(dr("PropertyValueLT")) <= PropertyValue Then
            bPass = True
        ElseIf Not IsDBNull(dr("PropertyValueNEqu")) AndAlso CDbl(dr("PropertyValueNEqu")) <> PropertyValue Then
            bPass = True
        ElseIf Not IsDBNull(dr("PropertyValueLike")) AndAlso CDbl(dr("PropertyValueLike")) Like PropertyValue Then
            bPass = True
        End If
        CompareDouble = bPass
    End Function

    ''' <summary>
    ''' Same five tests with row values converted by CInt, so a stored 2.5 is rounded by banker's
    ''' rounding to 2 before comparing.
    ''' </summary>
    Public Function CompareInteger(ByVal dr As DataRow, ByVal PropertyValue As Integer) As Boolean
        Dim bPass As Boolean = False

        If Not IsDBNull(dr("PropertyValue")) AndAlso CInt(dr("PropertyValue")) = PropertyValue Then
            bPass = True
        ElseIf Not IsDBNull(dr("PropertyValueGT")) AndAlso CInt(dr("PropertyValueGT")) >= PropertyValue Then
            bPass = True
        ElseIf Not IsDBNull(dr("PropertyValueLT")) AndAlso CInt(dr("PropertyValueLT")) <= PropertyValue Then
            bPass = True
        ElseIf Not IsDBNull(dr("PropertyValueNEqu")) AndAlso CInt(dr("PropertyValueNEqu")) <> PropertyValue Then
            bPass = True
        ElseIf Not IsDBNull(dr("PropertyValueLike")) AndAlso CInt(dr("PropertyValueLike")) Like PropertyValue Then
            bPass = True
        End If
        CompareInteger = bPass
    End Function

    ''' <summary>
    ''' Same five tests with row values converted by CBool; for the ordered tests VB treats True as
    ''' -1 and False as 0.
    ''' </summary>
    Public Function CompareBoolean(ByVal dr As DataRow, ByVal PropertyValue As Boolean) As Boolean
        Dim bPass As Boolean = False

        If Not IsDBNull(dr("PropertyValue")) AndAlso CBool(dr("PropertyValue")) = PropertyValue Then
            bPass = True
        ElseIf Not IsDBNull(dr("PropertyValueGT")) AndAlso CBool(dr("PropertyValueGT")) >= PropertyValue Then
            bPass = True
        ElseIf Not IsDBNull(dr("PropertyValueLT")) AndAlso CBool(dr("PropertyValueLT")) <= PropertyValue Then
            bPass = True
        ElseIf Not IsDBNull(dr("PropertyValueNEqu")) AndAlso CBool(dr("PropertyValueNEqu")) <> PropertyValue Then
            bPass = True
        ElseIf Not IsDBNull(dr("PropertyValueLike")) AndAlso CBool(dr("PropertyValueLike")) Like PropertyValue Then
            bPass = True
        End If
        CompareBoolean = bPass
    End Function

    ''' <summary>
    ''' Keeps the help button 35 pixels from the right edge of Panel1 and at a fixed top.
    ''' </summary>
    Private Sub PropertySearch_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        cmdHelp.Left = Panel1.Width - 35
        cmdHelp.Top = 9
    End Sub

    Overrides Sub XMLDocChanged(ByVal CurrXMLDoc As TORTERIO.XMLStructure.XMLDocument.XMLDoc)
    End Sub

    Overrides Sub SelectedGraphElementsChanged(ByVal Elements As TORTERIO.TORTERIOCollections.TORTERIOHashArrayList)
    End Sub

    ''' <summary>
    ''' Zooms on the first selected hit, optionally selects it, and refreshes the view; with no
    ''' selection the user gets a message.
    ''' </summary>
    Private Sub cmdZoomOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZoomOn.Click
        Try

            If lstFound.SelectedItems.Count > 0 Then
                Dim doc As ISHGDocument = TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc
                ' The Tag holds the element set when the list was filled by the search.
                Dim BaseEl As ISHGBase = lstFound.SelectedItems(0).Tag
                PlugInManager.ZoomOnElement(BaseEl)
                If chkSelectZoom.Checked Then MarkSingleObject(BaseEl)
                PlugInManager.RefreshDWFView()
            Else
                MsgBox("Keine Eintrag in der Gefundenenliste ist ausgewählt! Bitte wählen Sie zuerst einen Eintrag.", MsgBoxStyle.Information)
            End If

        Catch ex As Exception
            MsgBox("Fehler beim zoomen auf Element!", MsgBoxStyle.Critical, "Fehler...")
        End Try
    End Sub

    ''' <summary>
    ''' Selects in the drawing only the hits selected in the list, using the same transaction and
    ''' add mode as MarkFoundObjects.
    ''' </summary>
    Private Sub mnuMarkSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMarkSelected.Click
        Try

            TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.DeselectObjects()
            TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.BeginSelectTransaction()
            ' Guards against a click before any search has run.
            If m_FoundObjects IsNot Nothing AndAlso m_FoundObjects.Count > 0 Then
                Dim tmpSelectMode As ISHGDocument.SelectionModeEnum = TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.SelectionMode
                TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.SelectionMode = ISHGDocument.SelectionModeEnum.AddToSelection
                For Each FoundObj As ListViewItem In lstFound.SelectedItems
                    DirectCast(FoundObj.Tag, ISHGBase).SelectMe(False)
                Next
                TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.SelectionMode = tmpSelectMode
            End If
            TORTERIO.XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.EndSelectTransaction()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuZoomSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomSelected.Click
        ' Checked here too so the zoom handler's no-selection message isn't shown from the menu.
        If lstFound.SelectedItems.Count > 0 Then
            Call cmdZoomOn_Click(sender, e)
        End If
    End Sub

    Private Sub lstFound_ItemActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFound.ItemActivate
        ' Double-click or Enter on a list item zooms to it.
        If lstFound.SelectedItems.Count > 0 Then
            Call cmdZoomOn_Click(sender, e)
        End If
    End Sub

    Private Sub chkWert2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWert2.CheckedChanged
        ' A width of 0 hides the second value column without removing it.
        colValue2.Width = IIf(chkWert2.Checked, 100, 0)
    End Sub

    Private Sub lstFound_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstFound.ColumnClick
        ' The column index is set on the Sorter type before sorting, so the next Sort uses the
        ' clicked column.
        Sorter.ColumnIndex = e.Column
        ' Only a second click on the same column flips the order; a new column keeps the current
        ' direction, and with no sort order set nothing flips.
        If m_SortedCol = e.Column Then
            If lstFound.Sorting = SortOrder.Ascending Then
                lstFound.Sorting = SortOrder.Descending
            ElseIf lstFound.Sorting = SortOrder.Descending Then
                lstFound.Sorting = SortOrder.Ascending
            End If
        End If
        m_SortedCol = e.Column
        lstFound.Sort()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' Opens the plug-in's help topic from the compiled help file.
        TORTERIO.PlugInLib.PlugInManager.ShowHelp(Me, "ms-its:hilfesystem.chm::/Eigenschaften_suche.chm::/eigenschaftensuche.htm#EigenschaftenSucheUeberschrift")
    End Sub

    Private Sub cmbValue_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbValue.KeyDown
        ' Enter in the value box runs the search like the search button.
        If e.KeyCode = Keys.Enter Then
            cmdSearch.PerformClick()
        End If
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        ' Selects every hit in the list, for use with the mark-selected menu.
        For Each item As ListViewItem In lstFound.Items
            item.Selected = True
        Next
    End Sub

End Class
