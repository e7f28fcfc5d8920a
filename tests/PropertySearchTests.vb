Imports GarlaRen
Imports TORTERIO.XMLStructure.XMLDocument

''' <summary>
''' Each test drives the panel through its controls as a user would and reopens it with Open, which
''' disposes earlier windows; the expected rows and counts come from the sample drawing, loaded
''' whenever no drawing is given.
''' </summary>
Public Class PropertySearchTests

    ''' <summary>
    ''' Opens the panel, loads the collected values and picks category and property.
    ''' </summary>
    Private Shared Function Pick(category As String, propertyName As String, Optional drawing As String = Nothing) As PropertySearch
        Dim panel As PropertySearch = Open(Of PropertySearch)(drawing)
        ' Loading has to come first, because only this click fills the category list; setting
        ' SelectedItem before it would find no matching item.
        panel.cmdLoadCollectedValues.PerformClick()
        panel.cmbCategory.SelectedItem = category
        ' SelectedValue is the property's key, not its shown text, which carries a count such as
        ' "Material (2)".
        panel.cmbProperties.SelectedValue = propertyName
        Return panel
    End Function

    Private Shared Function Search(category As String, propertyName As String, pattern As String) As PropertySearch
        Dim panel As PropertySearch = Pick(category, propertyName)
        ' The pattern is typed into the combo's Text, so it need not be one of the offered values.
        panel.cmbValue.Text = pattern
        panel.cmdSearch.PerformClick()
        Return panel
    End Function

    ''' <summary>
    ''' The found list's rows, their columns joined by "|".
    ''' </summary>
    Private Shared Function Rows(panel As PropertySearch) As String()
        ' A row reads like "RKV-1001|Beton|", where the empty last part is the extra-value column;
        ' comparing whole arrays checks both content and row order.
        Return panel.lstFound.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray()
    End Function

    Private Shared Function Selection() As String()
        ' These are drawing names such as "W-01", while the list shows RKV ids, so marking tests
        ' see the mapping back to the drawing.
        Return XMLDoc.CurrentXMLDoc.GraphDoc.SelectedObjects.Select(Function(o) o.Name).ToArray()
    End Function

    <Fact>
    Public Sub OpensWithItsIconAndSearchTab()
        Dim panel As PropertySearch = Open(Of PropertySearch)()
        ' One pixel is compared instead of the whole icon; the next assert makes sure it does not
        ' equal the default form icon by chance.
        Assert.Equal(GarlaRen.My.Resources.PlugInIcon.GetPixel(8, 8), panel.ParentForm.Icon.ToBitmap().GetPixel(8, 8))
        Assert.NotEqual(New Form().Icon.ToBitmap().GetPixel(8, 8), panel.ParentForm.Icon.ToBitmap().GetPixel(8, 8))
        Assert.Equal("Eigenschaften Suchen", panel.ParentForm.Text)
        Assert.Equal("Eigenschaftensuche", panel.tabcMain.SelectedTab.Text)
    End Sub

    <Fact>
    Public Sub LoadingFillsBothCategoryListsOrStaysDisabledWithoutData()
        Dim panel As PropertySearch = Open(Of PropertySearch)()
        panel.cmdLoadCollectedValues.PerformClick()
        Dim expected As String() = {"Bitte wählen...", "Fenster", "Tür", "Wand"}
        Assert.Equal(expected, panel.cmbCategory.Items.Cast(Of String))
        Assert.Equal(expected, panel.cmbCategory2.Items.Cast(Of String))
        Assert.True(panel.cmbCategory.Enabled AndAlso panel.cmbCategory2.Enabled)

        ' One object with no value lines leaves nothing to load, so the category list stays
        ' disabled.
        panel = Open(Of PropertySearch)(Drawing("object|W-01|RKV-1001|"))
        panel.cmdLoadCollectedValues.PerformClick()
        Assert.False(panel.cmbCategory.Enabled)
    End Sub

    <Fact>
    Public Sub PickingACategoryListsItsPropertiesWithTheirCounts()
        Dim panel As PropertySearch = Open(Of PropertySearch)()
        panel.cmdLoadCollectedValues.PerformClick()
        panel.cmbCategory.SelectedItem = "Wand"
        ' The count in brackets is the number of elements with that property, e.g. "Breite [cm]
        ' (2)"; "Alle Eigenschaften" is the entry with key "___ALL".
        Assert.Equal({"Bitte wählen...", "Alle Eigenschaften", "Bemerkung (1)", "Breite [cm] (2)", "Kosten [EUR] (2)", "Material (2)"},
                     panel.cmbProperties.Items.Cast(Of Object).Select(Function(i) panel.cmbProperties.GetItemText(i)))
    End Sub

    <Fact>
    Public Sub PickingAPropertyOffersItsValuesAndThePlaceholderDisablesTheSearch()
        Dim panel As PropertySearch = Pick("Wand", "Material")
        ' The three walls hold only two different materials, so each value is offered once.
        Assert.Equal({"Beton", "Ziegel"}, panel.cmbValue.Items.Cast(Of String))
        Assert.True(panel.cmbValue.Enabled AndAlso panel.cmdSearch.Enabled)

        ' The placeholder's key is its text with the "___" prefix, in the same form as "___ALL".
        panel.cmbProperties.SelectedValue = "___Bitte wählen..."
        Assert.False(panel.cmbValue.Enabled)
        Assert.False(panel.cmdSearch.Enabled)
    End Sub

    <Fact>
    Public Sub SearchListsTheMatchingElementsAndCountsThem()
        ' Lower-case "beton" finds "Beton", so case is ignored; rows come sorted by the value
        ' column, which Open sets as the sort column.
        Dim panel As PropertySearch = Search("Wand", "Material", "beton")
        Assert.Equal({"RKV-1001|Beton|", "RKV-1003|Beton|"}, Rows(panel))
        Assert.Equal("Gefundene Elemente (2):", panel.lblFoundElements.Text)

        ' Enter in the value box searches too.
        panel.cmbValue.Text = "Ziegel"
        ' The key event is raised through reflection because there is no PerformClick for a key;
        ' Enter runs the same search.
        Raise(panel.cmbValue, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal({"RKV-1002|Ziegel|"}, Rows(panel))
        Assert.Equal("Gefundene Elemente (1):", panel.lblFoundElements.Text)
    End Sub

    <Fact>
    Public Sub PatternsMatchAsLikeIgnoringCase()
        Dim panel As PropertySearch = Search("Wand", "Material", "ZIEG*")
        Assert.Equal({"RKV-1002|Ziegel|"}, Rows(panel))
        ' Each of these matches "Beton" but not "Ziegel", whether by one wildcard character, a
        ' character list or an "o" anywhere.
        For Each pattern As String In {"?eton", "[bc]*", "*o*"}
            panel.cmbValue.Text = pattern
            panel.cmdSearch.PerformClick()
            Assert.Equal({"RKV-1001|Beton|", "RKV-1003|Beton|"}, Rows(panel))
        Next
        ' Without a trailing star the whole value must match, so "Beto" finds nothing.
        panel.cmbValue.Text = "Beto"
        panel.cmdSearch.PerformClick()
        Assert.Empty(Rows(panel))
    End Sub

    <Fact>
    Public Sub AnEmptyPatternBecomesAStarAndFindsEveryValue()
        ' A blank pattern is written back as "*"; it also matches RKV-1002's empty value, which
        ' sorts before "Sichtbeton" as text.
        Dim panel As PropertySearch = Search("Wand", "Bemerkung", " ")
        Assert.Equal("*", panel.cmbValue.Text)
        Assert.Equal({"RKV-1002||", "RKV-1001|Sichtbeton|"}, Rows(panel))
    End Sub

    <Fact>
    Public Sub AllPropertiesGiveARowForEveryMatchingPropertyOfTheCategory()
        ' "___ALL" tries the pattern against every property of the category; "24" matches one
        ' value each on two walls.
        Dim panel As PropertySearch = Search("Wand", "___ALL", "24")
        Assert.Equal({"RKV-1001|24|", "RKV-1003|24|"}, Rows(panel))
        panel.cmbValue.Text = "*"
        panel.cmdSearch.PerformClick()
        ' W-01: three values under its name, one under its RKVId; W-02 likewise; W-03 two.
        Assert.Equal("Gefundene Elemente (10):", panel.lblFoundElements.Text)
    End Sub

    <Fact>
    Public Sub ValuesFoundUnderAnotherCategoryAreDropped()
        ' The walls carry "Breite" too, under the category "Wand".
        Dim panel As PropertySearch = Search("Tür", "Breite", "*")
        ' Only door values remain; "101" precedes "88.5" because the value column sorts as text.
        Assert.Equal({"RKV-2002|101|", "RKV-2001|88.5|"}, Rows(panel))
    End Sub

    <Fact>
    Public Sub TheExtraValueFillsItsColumnWhichTheCheckBoxShows()
        Dim panel As PropertySearch = Pick("Wand", "Material")
        panel.cmbCategory2.SelectedItem = "Wand"
        panel.cmbProperty2.SelectedValue = "Kosten"
        panel.cmdSearch.PerformClick()
        ' RKV-1003 has no Kosten, so its third column stays empty while the rows keep the Material
        ' order.
        Assert.Equal({"RKV-1001|Beton|1200", "RKV-1003|Beton|", "RKV-1002|Ziegel|950"}, Rows(panel))

        ' The column is hidden by zero width, not removed; the check box switches it between 0 and
        ' 100.
        Assert.Equal(0, panel.colValue2.Width)
        panel.chkWert2.Checked = True
        Assert.Equal(100, panel.colValue2.Width)
        panel.chkWert2.Checked = False
        Assert.Equal(0, panel.colValue2.Width)
    End Sub

    <Fact>
    Public Sub TheExtraValueComesFromTheMatchesOwnSetFirst()
        ' A has Notiz both under "RKV-A" and under "A" and is found through "RKV-A", so that set's
        ' note wins; B is found under "B", which lacks Notiz, so the note from "RKV-B" is taken.
        Dim panel As PropertySearch = Pick("K", "Farbe", Drawing(
            "object|A|RKV-A|", "object|B|RKV-B|",
            "value|RKV-A|K|Farbe|Farbe|rot|0", "value|RKV-A|K|Notiz|Notiz|aus RKVId|0", "value|A|K|Notiz|Notiz|aus Name|0",
            "value|B|K|Farbe|Farbe|blau|0", "value|RKV-B|K|Notiz|Notiz|aus RKVId|0"))
        panel.cmbCategory2.SelectedItem = "K"
        panel.cmbProperty2.SelectedValue = "Notiz"
        panel.cmdSearch.PerformClick()
        ' "blau" sorts before "rot", so B's row comes first.
        Assert.Equal({"RKV-B|blau|aus RKVId", "RKV-A|rot|aus RKVId"}, Rows(panel))
    End Sub

    <Fact>
    Public Sub MarkingSelectsTheFoundOrPickedElementsInTheDrawing()
        Dim panel As PropertySearch = Pick("Wand", "Material")
        ' With this box checked the search itself selects every found element in the drawing and
        ' the host reports it.
        panel.chkMarkFound.Checked = True
        Dim output As String = HostOutput(Sub() panel.cmdSearch.PerformClick())
        Assert.Equal({"W-01", "W-02", "W-03"}, Selection())
        Assert.Contains("TORTERIO: 2D selection: W-01, W-02, W-03", output)

        ' Sorted by value, the rows are RKV-1001, RKV-1003 and RKV-1002, so item 1 is RKV-1003,
        ' which is W-03.
        panel.lstFound.Items(1).Selected = True
        panel.mnuMarkSelected.PerformClick()
        Assert.Equal({"W-03"}, Selection())

        panel.mnuSelectAll.PerformClick()
        Assert.Equal(3, panel.lstFound.SelectedItems.Count)
        panel.mnuMarkSelected.PerformClick()
        Assert.Equal(3, Selection().Length)
    End Sub

    <Fact>
    Public Sub ZoomGoesToTheFirstPickedRowOrSaysThatNoneIsPicked()
        Dim panel As PropertySearch = Search("Wand", "Material", "*")
        Dim dialog As Form = Nothing
        ' With no row picked a modal message box appears; AnswerDialog closes it from a timer,
        ' since the click does not return while the box is open.
        Dim output As String = HostOutput(Sub() AnswerDialog(Sub() panel.cmdZoomOn.PerformClick(), Sub(d)
                                                                                                        dialog = d
                                                                                                        d.Close()
                                                                                                    End Sub))
        ' The message box's form type is not public, so it is fetched by reflection to prove the
        ' dialog is a message box.
        Assert.IsType(GetType(MessageBox).GetNestedType("MessageBoxForm", Reflection.BindingFlags.NonPublic), dialog)
        Assert.DoesNotContain("zoom", output)

        panel.chkSelectZoom.Checked = True
        ' Item 2 is picked before item 1, yet the zoom goes to W-03, item 1, so the lowest picked
        ' index counts, not the order of picking; with chkSelectZoom checked, that element also
        ' becomes the selection.
        panel.lstFound.Items(2).Selected = True
        panel.lstFound.Items(1).Selected = True
        output = HostOutput(Sub() panel.cmdZoomOn.PerformClick())
        Assert.Contains("TORTERIO: zoom on W-03", output)
        Assert.Equal({"W-03"}, Selection())
    End Sub

    <Fact>
    Public Sub ClickingAColumnSortsByItAsTextAndClickingItAgainTurnsTheOrder()
        Dim panel As PropertySearch = Search("Tür", "Breite", "*")
        ' Text order: "101" before "88.5".
        Assert.Equal({"RKV-2002|101|", "RKV-2001|88.5|"}, Rows(panel))
        ' Column 1 is already the sort column, so clicking it turns the order round.
        Raise(panel.lstFound, "OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal({"RKV-2001|88.5|", "RKV-2002|101|"}, Rows(panel))
        ' Switching to column 0 keeps the descending direction, so RKV-2002 stays first; clicking
        ' it again turns it to ascending.
        Raise(panel.lstFound, "OnColumnClick", New ColumnClickEventArgs(0))
        Assert.Equal({"RKV-2002|101|", "RKV-2001|88.5|"}, Rows(panel))
        Raise(panel.lstFound, "OnColumnClick", New ColumnClickEventArgs(0))
        Assert.Equal({"RKV-2001|88.5|", "RKV-2002|101|"}, Rows(panel))
    End Sub

    <Fact>
    Public Sub HelpHandsItsTopicToTheHost()
        Dim panel As PropertySearch = Open(Of PropertySearch)()
        ' The topic string is checked exactly as the host prints it.
        Assert.Contains("TORTERIO: help: ms-its:hilfesystem.chm::/Eigenschaften_suche.chm::/eigenschaftensuche.htm#EigenschaftenSucheUeberschrift",
                        HostOutput(Sub() panel.cmdHelp.PerformClick()))
    End Sub

    ''' <summary>
    ''' A rule row with the columns that the Compare functions read, all null but the given ones.
    ''' </summary>
    Private Shared Function Rule(ParamArray columns As Object()) As DataRow
        ' Object columns let a rule hold strings or numbers, and any column not set stays DBNull.
        Dim table As New DataTable
        For Each name As String In {"PropertyValue", "PropertyValueGT", "PropertyValueLT", "PropertyValueNEqu", "PropertyValueLike"}
            table.Columns.Add(name, GetType(Object))
        Next
        Dim row As DataRow = table.NewRow()
        ' Arguments come as name, value pairs; Rule("PropertyValue", "x", "PropertyValueLike",
        ' "a*") sets two columns.
        For i As Integer = 0 To columns.Length - 1 Step 2
            row(CStr(columns(i))) = columns(i + 1)
        Next
        Return row
    End Function

    <Fact>
    Public Sub CompareFunctionsAnswerForARuleRow()
        Dim panel As New PropertySearch
        Assert.True(panel.CompareString(Rule("PropertyValue", "abc"), "abc"))
        ' The plain value "x" fails, but the Like column "a*" matches "abc", so the result is
        ' True.
        Assert.True(panel.CompareString(Rule("PropertyValue", "x", "PropertyValueLike", "a*"), "abc"))
        Assert.False(panel.CompareString(Rule("PropertyValue", "x", "PropertyValueGT", "a"), "abc"))
        ' A rule with every column null matches nothing.
        Assert.False(panel.CompareString(Rule(), "abc"))
        ' The rule's value is on the left of the comparison: 1.5 < 2.0 holds here, and on the line
        ' above "a" is not greater than "abc"; the string "1.5" is converted to a number.
        Assert.True(panel.CompareDouble(Rule("PropertyValueLT", "1.5"), 2.0))
        Assert.True(panel.CompareInteger(Rule("PropertyValueNEqu", 3), 4))
        ' A not-equal rule of 4 fails for the value 4 and holds for 4 against 3.
        Assert.False(panel.CompareInteger(Rule("PropertyValueNEqu", 4), 4))
        Assert.True(panel.CompareBoolean(Rule("PropertyValue", "True"), True))
    End Sub

    <Fact>
    Public Sub CompareChecksThePlainValueFirstAndPassesOverNullColumns()
        Dim panel As New PropertySearch
        ' The column checked first answers, so the later one that cannot be read is never converted.
        Assert.True(panel.CompareDouble(Rule("PropertyValue", 5, "PropertyValueGT", "keine Zahl"), 5))
        ' Here 4 does not equal 5, so the GT column is reached, and converting "keine Zahl"
        ' throws.
        Assert.Throws(Of InvalidCastException)(Function() panel.CompareDouble(Rule("PropertyValue", 4, "PropertyValueGT", "keine Zahl"), 5))
        ' Null columns are passed over, down to the last.
        Assert.True(panel.CompareString(Rule("PropertyValueLike", "a?c"), "abc"))
    End Sub

End Class
