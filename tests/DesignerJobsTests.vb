Imports System.Text.RegularExpressions

''' <summary>Jobs 1-9 of the designer, driven through the running host as a browser drives them.</summary>
Public Class DesignerJobsTests

    ''' <summary>The markup of the div that holds sMarker, up to its balanced closing tag.</summary>
    Private Shared Function DivOf(ByVal sHtml As String, ByVal sMarker As String) As String
        ' Finds the nearest "<div" that starts at or before the first occurrence of sMarker.
        ' Because the search runs backward from the marker's own position, a marker inside a div's
        ' attributes finds that same tag. The marker must be present in sHtml.
        Dim nStart As Integer = sHtml.LastIndexOf("<div", sHtml.IndexOf(sMarker), StringComparison.Ordinal)
        Dim nDepth As Integer = 0
        ' The scan starts at the opening tag, so its first match raises the depth to 1. The \b
        ' keeps longer tag names such as "<divider" from counting. Example: "<div a><div
        ' b></div></div>" gives depths 1, 2, 1, 0, and the element ends at the second closing tag.
        For Each m As Match In New Regex("<div\b|</div>", RegexOptions.IgnoreCase).Matches(sHtml, nStart)
            nDepth += If(m.Value.StartsWith("</"), -1, 1)
            ' Taking m.Index + m.Length - nStart as the length keeps the closing "</div>" in the
            ' returned markup.
            If nDepth = 0 Then Return sHtml.Substring(nStart, m.Index + m.Length - nStart)
        Next
        ' With unbalanced markup the result is the rest of the document from the opening tag.
        Return sHtml.Substring(nStart)
    End Function

    <Fact>
    Public Sub OpenDesigner_SendsToSignIn_ThenShowsSubMenusAndOpForms()
        ' The form is created by a separate session, so the page opened below can only list it if
        ' the listing is read from the store.
        Dim sForm As String = Browser.UniqueName("Open")
        Call New Browser().NewForm(sForm)

        ' This browser has an empty argument, and the test expects it to be sent to the sign-in
        ' page instead of the designer.
        Dim oAnonymous As New Browser("")
        oAnonymous.Open(Browser.PagePath)
        ' After redirects, the response's RequestMessage is the last request made, so its path is
        ' the page that was finally served.
        Assert.Equal("/Login.aspx", oAnonymous.Response.RequestMessage.RequestUri.AbsolutePath)

        Dim b As New Browser()
        ' No Open call comes first, so this assertion relies on the parameterless Browser having
        ' already loaded the designer page.
        Assert.Equal(Browser.PagePath, b.Response.RequestMessage.RequestUri.AbsolutePath)
        Assert.Contains(">Care Desk Forms</option>", b.Html)
        Assert.Contains(">Care Desk Assessments</option>", b.Html)
        ' The sub-menu list must not include entries that belong to other menus.
        Assert.DoesNotContain(">Theatre Registers</option>", b.Html)
        Assert.Contains("data-pagelabel=""" & sForm & """", b.Html)
        ' A fresh designer is set to out-patient forms ("O"), which the other tests rely on when
        ' they expect PageFor=OP.
        Assert.Equal("O", b.Fields("hdnPageForIPOP"))
    End Sub

    <Fact>
    Public Sub CreateForm_RefusesBadNames_ThenStoresMenuItemAndStartRow()
        ' The name holds a space and a '#', so it tests how the title is escaped in the stored
        ' menu URL.
        Dim sName As String = Browser.UniqueName("Create #2")
        Dim b As New Browser()
        ' A name of spaces only is refused. Any arguments after the name come as field and value
        ' pairs.
        b.NewForm("   ")
        Assert.Contains("Warning: Enter valid page name", b.Messages())
        ' Choosing a sub-menu target but leaving hidSubMenu empty must be refused before anything
        ' is stored.
        b.NewForm(sName, "setosub", "rdoSetToSub", "hidSubMenu", "")
        Assert.Contains("Warning: Select a valid menu", b.Messages())

        ' NewForm returns the new page type. That number is used in the menu URL and as edn_type
        ' of the start row.
        Dim sType As String = b.NewForm(sName, "setosub", "rdoSetToSub", "hidSubMenu", "2", "SelPageAction", "Other")
        Assert.Contains("Info: New page created. Add controls", b.Messages())
        ' Spaces are replaced before '#', and neither replacement affects the other. For example,
        ' "Create #2" becomes "Create%20%232" in the Title parameter, and PageAction carries the
        ' chosen "Other".
        Assert.Equal({"2|../EMR/EMRIPDynamicPageGeneration.aspx?PageType=" & sType & "&Title=" & sName.Replace(" ", "%20").Replace("#", "%23") & "&Module=CR&PageAction=Other&PageFor=OP&SingleUse=False|OP"},
                     Db.Column("SELECT nmain_menu || '|' || menuurl || '|' || page_for FROM web_menu WHERE menuname = @p0", sName))
        ' The start row has no control type, so the last field reads "true". It also stores the
        ' page action in edc_controldata and the form name in edc_repkey.
        Assert.Equal({"PageStartFor_" & sType & "|" & sName & "|O|Other|true"},
                     Db.Column("SELECT edc_desc || '|' || edc_repkey || '|' || emc_type || '|' || edc_controldata || '|' || (edc_controltype IS NULL)::text FROM emr_dynamic_page WHERE edn_type = @p0", CInt(sType)))
        Assert.Contains("data-pagelabel=""" & sName & """", b.Html)

        ' A second session tries the same name, so the duplicate check must come from the store
        ' and not from session state. The count stays at one menu row.
        Dim oOther As New Browser()
        oOther.NewForm(sName)
        Assert.Contains("Warning: Same page name already exist", oOther.Messages())
        Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM web_menu WHERE menuname = @p0", sName))
    End Sub

    <Fact>
    Public Sub ListAndOpenForm_RendersNestedDesignWithStylesAndScripts()
        Dim sOp As String = Browser.UniqueName("List OP"), sIp As String = Browser.UniqueName("List IP")
        Dim b As New Browser()
        ' The IP form comes from another session, so the IP and OP lists can be checked against
        ' each other.
        Call New Browser().NewForm(sIp, "newpage", "rdoIp")
        Dim sType As String = b.NewForm(sOp)
        ' The custom style and the mandatory flag set here are checked in the rendered form
        ' further down.
        Dim sFirst As String = b.AddControl("First", "txtbox", "chkcustomstyle", "on", "txtstyle", "{color:red}", "chkMandatory", "on")
        Dim sGroup As String = b.AddControl("Group", "newdiv")
        ' Adding a child takes two steps: show the group in the editor through hdnEdnSlno, then
        ' press btnAddChild, which fills hdnParentID.
        b.Post("", "btnShowAddCntrl", "hdnEdnSlno", sGroup)
        b.Post("", "btnAddChild")
        Dim sChild As String = b.AddControl("Child", "txtbox", "hdnParentID", sGroup)
        Dim sLast As String = b.AddControl("Last", "txtbox")
        b.PageMethod("SavePageCommonStyle", "{""PageType"":""" & sType & """,""CommonStyle"":"".common{margin:0}""}")
        b.PageMethod("SaveScriptDataForEdSlno", "{""_EdSlno"":""" & sChild & """,""_ScriptData"":""var childScript = 1;""}")

        Dim oList As New Browser()
        ' This switches the list to IP forms. Only the IP form may appear, and the OP form must
        ' not.
        oList.Post("rdoIpList", "", "DynList", "rdoIpList")
        Assert.Contains("data-pagelabel=""" & sIp & """", oList.Html)
        Assert.DoesNotContain("data-pagelabel=""" & sOp & """", oList.Html)
        oList.Post("rdoOpList", "", "DynList", "rdoOpList")
        ' The run-script box is ticked before the form opens. The control script saved earlier is
        ' then expected in the page.
        oList.Fields("chkRunscript") = "on"
        oList.OpenForm(sOp)

        Assert.Equal(sType, oList.Fields("hdnPageType"))
        ' Design() gives the controls in tree order and marks groups with "G ". The child comes
        ' right after its group.
        Assert.Equal({sFirst, "G " & sGroup, sChild, sLast}, oList.Design())
        ' Nesting is checked on the markup: the child's label must be inside the group's div, and
        ' a later top-level control must not be.
        Dim sGroupDiv As String = DivOf(oList.Html, "ID=""divfor_" & sGroup & """")
        Assert.Contains("id=""divLabel" & sChild & """", sGroupDiv)
        Assert.DoesNotContain("id=""divLabel" & sLast & """", sGroupDiv)
        Assert.Contains(".common{margin:0}", oList.Html)
        ' The custom style is scoped to the control's label div: "{color:red}" becomes
        ' "#divLabel<slno> {color:red}".
        Assert.Contains("#divLabel" & sFirst & " {color:red}", oList.Html)
        Assert.Contains("var childScript = 1;", oList.Html)
        Assert.Matches("<input[^>]*id=""" & sFirst & """[^>]*class=""Mandatory Control""", oList.Html)

        ' Kinds that the wrapper lays out in a table (stored by imports) show their field and caption or button.
        Dim oKinds As New Dictionary(Of String, String)
        ' Each kind is added as a plain text box and then retyped in the table. The designer form
        ' offers no way to pick these kinds.
        For Each sKind As String In {"CHECKTEXTBOXSMALL", "NEWBUTTON", "NEWLABEL", "FULLABEL"}
            oKinds(sKind) = b.AddControl("Kind " & sKind, "txtbox")
            Db.Scalar("UPDATE emr_dynamic_page SET edc_controltype = @p1 WHERE edn_slno = @p0", CInt(oKinds(sKind)), sKind)
        Next
        ' oList is still showing the same form that b edits, so a reload is enough to bring in the
        ' rows retyped behind its back.
        oList.Post("btnreloadobjects", "")
        Assert.Equal({sFirst, "G " & sGroup, sChild, sLast}.Concat(oKinds.Values), oList.Design())
        For Each oKind As KeyValuePair(Of String, String) In oKinds
            Dim sDiv As String = DivOf(oList.Html, "id=""divLabel" & oKind.Value & """")
            ' The leading \s limits the match to an id attribute that is exactly the serial, so
            ' ids such as "divLabel<slno>" or "btn_<slno>" do not count.
            Assert.Matches("\sid=""" & oKind.Value & """", sDiv)
            ' NEWBUTTON is expected to render a button with the id "btn_<slno>". The other kinds
            ' are expected to show their caption text.
            Assert.Contains(If(oKind.Key = "NEWBUTTON", "id=""btn_" & oKind.Value & """", ">Kind " & oKind.Key & "<"), sDiv)
        Next
    End Sub

    <Fact>
    Public Sub AddControl_StoresEachTypeAsEncoded_InsertsBeforeAndAfter_AndAddsChildren()
        ' This prior form provides a control that the priorformcontrol case can pick.
        Dim oPrior As New Browser()
        Dim sPriorType As String = oPrior.NewForm(Browser.UniqueName("Prior"))
        Dim sPriorControl As String = oPrior.AddControl("Prior note", "txtbox")
        Dim b As New Browser()
        ' The new form is linked to the prior form through hidPriorPage.
        Dim sType As String = b.NewForm(Browser.UniqueName("Add"), "hidPriorPage", sPriorType)
        ' Each case holds the designer type, the stored control type, the expected stored data,
        ' and then field pairs. The data shows the encodings. DROPDOWNFREETEXT stores alt>default
        ' ("alt>|e|f"), while TEXTDROPDOWN stores default>alt ("note>|g|h"). Option values are
        ' wrapped as <T> or <F>. A jump box with the sentence flag gets "|<EX>". A group with the
        ' flag unset stores "<CO>".
        Dim oCases As String()() = {
            ({"txtbox", "TEXTBOX", "36.6", "txtDefaultText", "36.6"}), ({"dttxtbox", "DATETEXTBOX", "d/m/Y", "selDefaultDateFormat", "d/m/Y"}),
            ({"numtxtbox", "NUMBERTEXTBOX", "7", "txtDefaultText", "7"}), ({"freetextbox", "TEXTAREA", "free", "txtDefaultText", "free"}),
            ({"ddlist", "DROPDOWN", "|a|b", "txtDefaultText", "|a|b"}),
            ({"ddlistfreetext", "DROPDOWNFREETEXT", "alt>|e|f", "txtDefaultText", "|e|f", "txtAltDefaultText", "alt"}),
            ({"txtddlist", "TEXTDROPDOWN", "note>|g|h", "txtDefaultText", "note", "txtAltDefaultText", "|g|h"}), ({"checkbox", "NORMALCHECKBOX", "<T>", "OptDefaultValue", "T"}),
            ({"btnCheckBox", "BUTTONCHECKBOX", "<F>", "OptDefaultValue", "F"}), ({"option", "OPTION", "grp|<T>", "txtDefaultText", "grp", "OptDefaultValue", "T"}),
            ({"subbox", "JUMPCHECKBOX", "<T>|<EX>", "OptDefaultValue", "T", "chkDispSntnse", "on"}), ({"newdiv", "NEWDIV", "<CO>", "chkDispSntnse", Nothing}),
            ({"CheckTextBox", "CHECKTEXTBOX", "ct", "txtDefaultText", "ct"}),
            ({"dblfreetextbox", "DBLTEXTAREA", "one>two", "txtDefaultText", "one", "txtAltDefaultText", "two"}),
            ({"radbtnlist", "RADIOBUTTONLIST", "|r|s", "txtDefaultText", "|r|s"}), ({"chkboxlist", "CHECKBOXLIST", "|t|u", "txtDefaultText", "|t|u"}),
            ({"seperator", "SEPERATOR", ""}), ({"predefinedobject", "OBJECT", "<b>obj</b>", "txtoutputdata", "<b>obj</b>"}),
            ({"webpage", "PAGE", "../EMR/VitalSigns.aspx", "txtoutputdata", "../EMR/VitalSigns.aspx"}), ({"image", "IMAGE", "a.png", "txtoutputdata", "a.png"}),
            ({"imageeditor", "IMAGEEDITOR", "b.png", "txtoutputdata", "b.png"}), ({"imagedraw", "IMAGEDRAW", "c.png", "txtoutputdata", "c.png"}),
            ({"priorformcontrol", "PRIORFORMCONTROL", sPriorControl, "SelFormControl", sPriorControl}), ({"label", "LABEL", "lt", "txtDefaultText", "lt"})}
        For Each oCase As String() In oCases
            ' Skip(3) passes the case's field pairs. The separator case has none, so it is added
            ' with defaults only.
            Dim sSlno As String = b.AddControl("Ctl " & oCase(0), oCase(0), oCase.Skip(3).ToArray())
            Assert.Equal(oCase(1) & "|" & oCase(2), Db.Scalar("SELECT edc_controltype || '|' || edc_controldata FROM emr_dynamic_page WHERE edn_slno = @p0", CInt(sSlno)))
        Next
        Assert.Equal(oCases.Length + 1, b.Design().Count) ' a jump check box shows its box and its group
        Assert.Contains("Prior note", b.Html)
        ' Concatenating "" turns the query result into a String for use in the pattern.
        Dim sCheckBox As String = Db.Scalar("SELECT edn_slno FROM emr_dynamic_page WHERE edn_type = @p0 AND edc_controltype = 'NORMALCHECKBOX'", CInt(sType)) & ""
        ' The stored "<T>" default must render the checkbox already checked.
        Assert.Matches("<input[^>]*id=""" & sCheckBox & """[^>]*checked=""checked""", b.Html)

        ' The add panel is opened and then submitted with a blank caption. The caption is checked
        ' after trimming, so a space is refused.
        b.Post("imgBtnCallControlAdd", "")
        b.Post("", "btnAddControl", "txtControlLabel", " ", "OptControlType", "txtbox")
        Assert.Contains("Warning: Enter page caption", b.Messages())

        ' Order 2 picks the second control of the design, so Before, Second and After must take
        ' design positions two to four.
        Dim sSecond As String = Db.Scalar("SELECT edn_slno FROM emr_dynamic_page WHERE edn_type = @p0 AND edn_order = 2", CInt(sType)) & ""
        ' btnInsertBeforeAfter is pressed again before each insert, and hdnInsertAction "B" or "A"
        ' picks the side of hdnCurObjectId.
        b.Post("btnInsertBeforeAfter", "", "hdnCurObjectId", sSecond)
        Dim sBefore As String = b.AddControl("Before second", "txtbox", "hdnCurObjectId", sSecond, "hdnInsertAction", "B")
        b.Post("btnInsertBeforeAfter", "", "hdnCurObjectId", sSecond)
        Dim sAfter As String = b.AddControl("After second", "txtbox", "hdnCurObjectId", sSecond, "hdnInsertAction", "A")
        Assert.Equal({sBefore, sSecond, sAfter}, b.Design().Skip(1).Take(3))

        ' The group is appended last, so its child must be the final design entry right after it.
        Dim sGroup As String = b.AddControl("Group", "newdiv")
        b.Post("", "btnShowAddCntrl", "hdnEdnSlno", sGroup)
        b.Post("", "btnAddChild")
        Assert.Equal(sGroup, b.Fields("hdnParentID"))
        Dim sChild As String = b.AddControl("Child", "txtbox", "hdnParentID", sGroup)
        ' The stored parent is the group's serial as an integer.
        Assert.Equal(CInt(sGroup), Db.Scalar("SELECT edn_parentslno FROM emr_dynamic_page WHERE edn_slno = @p0", CInt(sChild)))
        Assert.Equal({"G " & sGroup, sChild}, b.Design().Skip(b.Design().Count - 2))

        ' This form has no prior page. A priorformcontrol is still accepted there and shows up in
        ' the design.
        Dim oNoPrior As New Browser()
        oNoPrior.NewForm(Browser.UniqueName("No prior"))
        Dim sAlone As String = oNoPrior.AddControl("Alone", "txtbox")
        Dim sPriorless As String = oNoPrior.AddControl("Prior", "priorformcontrol")
        Assert.Equal({sAlone, sPriorless}, oNoPrior.Design())
    End Sub

    <Fact>
    Public Sub EditControl_FillsEditorAndUpdates_RefusedWithSavedDataOrAsJumpCheckBox()
        Dim b As New Browser()
        Dim sName As String = Browser.UniqueName("Edit")
        b.NewForm(sName)
        ' The apostrophe checks HTML encoding in both the editor's hidden field and the rendered
        ' label.
        Dim sSlno As String = b.AddControl("Pt's pulse", "txtbox", "txtDefaultText", "72", "chkMandatory", "on")
        ' The hidden field's value is in single quotes, so the apostrophe must be written as &#39;
        ' to keep the attribute intact.
        Assert.Contains("id=""hdnEdcDesc"" value='Pt&#39;s pulse'", b.Html)
        Assert.Contains(">Pt&#39;s pulse</div>", DivOf(b.Html, "id=""divLabel" & sSlno & """"))

        ' The editor loads each element's own flags, not those of the element it showed before.
        Dim sJump As String = b.AddControl("Jump", "subbox", "chkDispSntnse", "on")
        ' This jump box has no sentence flag. Its data is then forced to '<T>' without the "|<EX>"
        ' part.
        Dim sPlainJump As String = b.AddControl("Plain jump", "subbox")
        Db.Scalar("UPDATE emr_dynamic_page SET edc_controldata = '<T>' WHERE edn_slno = @p0", CInt(sPlainJump))
        ' Passing Nothing for chkMandatory leaves this control not mandatory.
        Dim sTextList As String = b.AddControl("Site", "txtddlist", "txtDefaultText", "note", "txtAltDefaultText", "|a|b", "chkMandatory", Nothing)
        Dim sList As String = b.AddControl("Side", "ddlist", "txtDefaultText", "|l|r")
        ' Retyping in the table gives the editor a DROPDOWNLISTS row, which the designer form
        ' itself does not offer.
        Db.Scalar("UPDATE emr_dynamic_page SET edc_controltype = 'DROPDOWNLISTS' WHERE edn_slno = @p0", CInt(sList))
        ' Each pair shows a control that has the flag and then one that lacks it. The flag must
        ' vanish from the fields, so the editor cannot carry it over from the previous control.
        For Each oPair As String() In {({sJump, sPlainJump, "chkDispSntnse"}), ({sSlno, sTextList, "chkMandatory"}), ({sSlno, sList, "chkMandatory"})}
            b.Post("", "btnShowAddCntrl", "hdnEdnSlno", oPair(0))
            Assert.Equal("on", b.Fields(oPair(2)))
            b.Post("", "btnShowAddCntrl", "hdnEdnSlno", oPair(1))
            Assert.False(b.Fields.ContainsKey(oPair(2)), oPair(1))
        Next
        ' The list-type hint for txtDefaultText must be written into the page's script.
        Assert.Contains("ToolTipSet('txtDefaultText', 'seperate your options with  ""|"",  eg: ""|option1|option2|...""');", b.Html)

        b.OpenForm(sName)
        ' The edit button's generated name is found by its data-ednslno and posted as the pressed
        ' button.
        b.Post("", Regex.Match(b.Html, "<input[^>]*name=""([^""]+BtnEdit)""[^>]*data-ednslno=""" & sSlno & """").Groups(1).Value)
        Assert.Equal({"Pt's pulse", "txtbox", "72", "on"}, {b.Fields("txtControlLabel"), b.Fields("OptControlType"), b.Fields("txtDefaultText"), b.Fields("chkMandatory")})
        ' hidMadeChanges "1" marks the edit as a change. The mandatory flag is kept and stored as
        ' "Y".
        b.Post("", "btnAddControl", "txtControlLabel", "Pt's pulse rate", "txtDefaultText", "80", "hidMadeChanges", "1")
        Assert.Contains("Info: Control updated", b.Messages())
        Assert.Equal("Pt's pulse rate|80|Y", Db.Scalar("SELECT edc_desc || '|' || edc_controldata || '|' || edc_mandatory FROM emr_dynamic_page WHERE edn_slno = @p0", CInt(sSlno)))

        b.Post("", "btnShowAddCntrl", "hdnEdnSlno", sSlno)
        ' Changing an existing text box into a jump check box is refused.
        b.Post("", "btnAddControl", "OptControlType", "subbox")
        Assert.Contains("Warning: Illegal modification", b.Messages())

        ' Once a saved value exists for the control, edits are refused and the description stays
        ' as it was.
        Db.Scalar("INSERT INTO emr_dynamic_page_data (edn_type, edn_slno, edc_value) SELECT edn_type, edn_slno, '75' FROM emr_dynamic_page WHERE edn_slno = @p0", CInt(sSlno))
        b.Post("", "btnShowAddCntrl", "hdnEdnSlno", sSlno)
        b.Post("", "btnAddControl", "txtControlLabel", "Heart rate", "hidMadeChanges", "1")
        Assert.Contains("Warning: Cannot modify control, Control has saved data", b.Messages())
        Assert.Equal("Pt's pulse rate", Db.Scalar("SELECT edc_desc FROM emr_dynamic_page WHERE edn_slno = @p0", CInt(sSlno)))
    End Sub

    <Fact>
    Public Sub RemoveControl_RefusedWithChildrenOrSavedData_ElseGone()
        Dim b As New Browser()
        b.NewForm(Browser.UniqueName("Remove"))
        Dim sGroup As String = b.AddControl("Group", "newdiv")
        b.Post("", "btnShowAddCntrl", "hdnEdnSlno", sGroup)
        b.Post("", "btnAddChild")
        Dim sChild As String = b.AddControl("Child", "txtbox", "hdnParentID", sGroup)
        Dim sPlain As String = b.AddControl("Plain", "txtbox")
        Dim sListed As String = b.AddControl("Listed", "txtbox")
        Db.Scalar("INSERT INTO emr_dynamic_page_data (edn_type, edn_slno, edc_value) SELECT edn_type, edn_slno, 'x' FROM emr_dynamic_page WHERE edn_slno = @p0", CInt(sChild))

        ' A group that still has a child cannot be removed.
        b.Post("", "bbtnRemoveControl", "hdnEdnSlno", sGroup)
        Assert.Contains("Warning: Cannot remove control, Remove sub controls", b.Messages())
        ' A control with saved data cannot be removed.
        b.Post("", "bbtnRemoveControl", "hdnEdnSlno", sChild)
        Assert.Contains("Warning: Cannot remove control, Data for page already added ", b.Messages())
        b.Post("", "bbtnRemoveControl", "hdnEdnSlno", sPlain)
        Assert.Contains("Info: Control removed successfully", b.Messages())
        ' Only the plain control is gone, and the rest keep their order.
        Assert.Equal({"G " & sGroup, sChild, sListed}, b.Design())

        ' Image buttons post their name with ".x" and ".y" click coordinates, as browsers send
        ' them, so the row button is pressed that way.
        Dim sButton As String = Regex.Match(b.Html, "<input[^>]*name=""([^""]+BtnRemove)""[^>]*data-ednslno=""" & sListed & """").Groups(1).Value
        b.Post("", "", sButton & ".x", "4", sButton & ".y", "4")
        Assert.Equal({"G " & sGroup, sChild}, b.Design())
        ' The table no longer holds either removed row.
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM emr_dynamic_page WHERE edn_slno IN (@p0, @p1)", CInt(sPlain), CInt(sListed)))
    End Sub

    <Fact>
    Public Sub MoveControl_SwapsWithNeighbouringSibling()
        Dim b As New Browser()
        b.NewForm(Browser.UniqueName("Move"))
        Dim sA As String = b.AddControl("A", "txtbox"), sB As String = b.AddControl("B", "txtbox"), sC As String = b.AddControl("C", "txtbox")
        ' Moving C up swaps it with B, its neighbour. Moving A down then swaps it with C.
        b.Post("", "btnMoveUp", "hdnEdnSlno", sC)
        Assert.Equal({sA, sC, sB}, b.Design())
        b.Post("", "btnMoveDown", "hdnEdnSlno", sA)
        Assert.Equal({sC, sA, sB}, b.Design())
    End Sub

    <Fact>
    Public Sub SaveForm_MarksItsRowsActive()
        Dim b As New Browser()
        Dim sType As String = b.NewForm(Browser.UniqueName("Save"))
        b.AddControl("A", "txtbox")
        ' Added rows start inactive, so no row counts until the form is saved.
        Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM emr_dynamic_page WHERE edn_type = @p0 AND edn_active = 1", CInt(sType)))
        b.Post("btSave", "")
        Assert.Contains("Info: Saved successfully", b.Messages())
        ' The count of two is the start row plus control A.
        Assert.Equal(2L, Db.Scalar("SELECT COUNT(*) FROM emr_dynamic_page WHERE edn_type = @p0 AND edn_active = 1", CInt(sType)))
    End Sub

    <Fact>
    Public Sub StartAfresh_ClearsDesignerAndReloadsPriorForms()
        Dim sName As String = Browser.UniqueName("Fresh")
        Dim b As New Browser()
        b.NewForm(sName)
        b.AddControl("A", "txtbox")
        Assert.NotEmpty(b.Design())
        ' A fresh start empties the design and the form fields. It also reloads the prior-page
        ' list, which must now include the form just made.
        b.Post("btFreshPage", "")
        Assert.Empty(b.Design())
        Assert.Equal("", b.Fields("hdnPageType"))
        Assert.Equal("", b.Fields("txtPageLabel"))
        ' The prior-page selection goes back to "--Select--", and that option is the first in the
        ' list.
        Assert.Equal("--Select--", b.Fields("hidPriorPage"))
        Assert.Matches("<select[^>]*name=""SelPriorPage""[^>]*>\s*<option[^>]*value=""--Select--""[\s\S]*>" & sName & "</option>", b.Html)

        b.NewForm(Browser.UniqueName("Fresh next"))
        ' After a fresh start, adding a checkbox must not put hdnEdcDesc in the page, unlike the
        ' text box in the edit test.
        b.AddControl("Tick", "checkbox")
        Assert.DoesNotContain("id=""hdnEdcDesc""", b.Html)
    End Sub

End Class
