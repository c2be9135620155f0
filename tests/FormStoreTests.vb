Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

''' <summary>The rules of the form store that the designer's jobs rest on, called as the page calls them.</summary>
Public Class FormStoreTests

    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test gets its own _bll.
    ''' </summary>
    Private ReadOnly _bll As New EMRIPDynamicPageGenerationMasterBLL()

    ''' <summary>
    ''' A form is only its start row here: "PageStartFor_" plus the new type, set to out-patient.
    ''' </summary>
    Private Function NewForm() As String
        Dim sType As String = _bll.GetNewTypeIdForMasterPage()
        Assert.True(_bll.AddControl(New EMRIPDynamicPageGenerationMasterDto With {.EdnType = sType, .EdcDesc = "PageStartFor_" & sType, .EdcRepKey = "Store " & sType, .EmcPageSetType = "O"}))
        Return sType
    End Function

    ''' <summary>
    ''' The new row is taken to be the type's highest serial, which holds as long as serials
    ''' increase on insert.
    ''' </summary>
    Private Function Add(ByVal sType As String, ByVal sDesc As String, Optional ByVal sParent As String = "", Optional ByVal sControlType As String = "TEXTBOX",
                         Optional ByVal sSelId As String = "", Optional ByVal sAction As String = "") As String
        Assert.True(_bll.AddControl(New EMRIPDynamicPageGenerationMasterDto With {.EdnType = sType, .EdcDesc = sDesc, .EdnParentTSlno = sParent,
                    .EdcControlType = sControlType, .EdcControlData = "", .SelId = sSelId, .InsertAction = sAction}))
        Return Db.Scalar("SELECT MAX(edn_slno) FROM emr_dynamic_page WHERE edn_type = @p0", CInt(sType)) & ""
    End Function

    Private Function Tree(ByVal sType As String) As List(Of String)
        ' Each tree row becomes "description:level", so order and depth can be compared together.
        Return _bll.GenerateTreeForType(sType).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("EDC_DESC") & ":" & r("LEVEL"))).ToList()
    End Function

    <Fact>
    Public Sub Tree_StartRowFirstThenDepthFirstInOrder_WithLevels()
        ' An unknown type gives Nothing, not an empty table.
        Assert.Null(_bll.GenerateTreeForType("999999"))
        Dim sType As String = NewForm()
        Dim sGroup As String = Add(sType, "Group", sControlType:="NEWDIV")
        Add(sType, "Last")
        Dim sInner As String = Add(sType, "Inner", sGroup, "NEWDIV")
        Add(sType, "Deep", sInner)
        Add(sType, "Second child", sGroup)
        ' "First" is added last but inserted before the group, so it must come right after the
        ' start row.
        Add(sType, "First", sSelId:=sGroup, sAction:="B")
        ' The order is depth-first: each group's children come before its next sibling, and their
        ' levels are one deeper.
        Assert.Equal({"PageStartFor_" & sType & ":1", "First:1", "Group:1", "Inner:2", "Deep:3", "Second child:2", "Last:1"}, Tree(sType))
    End Sub

    <Fact>
    Public Sub InsertAndMove_AtTheEndsOfASiblingList_StayAmongSiblings()
        Dim sType As String = NewForm()
        Dim sA As String = Add(sType, "A"), sGroup As String = Add(sType, "G", sControlType:="NEWDIV")
        Dim sChild As String = Add(sType, "C", sGroup)
        Add(sType, "Before A", sSelId:=sA, sAction:="B")
        Add(sType, "After G", sSelId:=sGroup, sAction:="A")
        ' The action "Before" is accepted just like "B".
        Add(sType, "Before C", sSelId:=sChild, sAction:="Before")
        Assert.Equal({"Before A", "A", "G", "Before C", "C", "After G"}, Tree(sType).Skip(1).Select(Function(s) s.Split(":"c)(0)))

        Dim sFirst As String = Db.Scalar("SELECT edn_slno FROM emr_dynamic_page WHERE edn_type = @p0 AND edc_desc = 'Before A'", CInt(sType)) & ""
        ' A control at the start of its sibling list cannot move up, and C at the end of the
        ' group's list cannot move down. Moves never leave the sibling list.
        Assert.False(_bll.MoveControlUp(New EMRIPDynamicPageGenerationMasterDto With {.EdnSlno = sFirst}))
        Assert.False(_bll.MoveControlDown(New EMRIPDynamicPageGenerationMasterDto With {.EdnSlno = sChild}))
        Assert.True(_bll.MoveControlUp(New EMRIPDynamicPageGenerationMasterDto With {.EdnSlno = sChild}))
        ' The group swaps with "After G" and takes its children with it.
        Assert.True(_bll.MoveControlDown(New EMRIPDynamicPageGenerationMasterDto With {.EdnSlno = sGroup}))
        Assert.Equal({"Before A", "A", "After G", "G", "C", "Before C"}, Tree(sType).Skip(1).Select(Function(s) s.Split(":"c)(0)))
    End Sub

    <Fact>
    Public Sub RemoveControl_RefusedWithChildrenOrSavedData()
        Dim sType As String = NewForm()
        Dim sGroup As String = Add(sType, "G", sControlType:="NEWDIV")
        Dim sChild As String = Add(sType, "C", sGroup)
        Db.Scalar("INSERT INTO emr_dynamic_page_data (edn_type, edn_slno, edc_value) VALUES (@p0, @p1, 'v')", CInt(sType), CInt(sChild))
        Assert.True(_bll.ChkIfControlHasSavedData(sType, sChild))
        Assert.False(_bll.ChkIfControlHasSavedData(sType, sGroup))
        ' The group has one child row.
        Assert.Single(_bll.GetChildCountForParent(New EMRIPDynamicPageGenerationMasterDto With {.EdnSlno = sGroup}).Rows)
        ' Removal is refused both for a parent with children and for a child with saved data. Once
        ' the data is deleted, the child and then the group can go.
        Assert.False(_bll.RemoveControl(New EMRIPDynamicPageGenerationMasterDto With {.EdnSlno = sGroup, .EdnType = sType}))
        Assert.False(_bll.RemoveControl(New EMRIPDynamicPageGenerationMasterDto With {.EdnSlno = sChild, .EdnType = sType}))
        Db.Scalar("DELETE FROM emr_dynamic_page_data WHERE edn_slno = @p0", CInt(sChild))
        Assert.True(_bll.RemoveControl(New EMRIPDynamicPageGenerationMasterDto With {.EdnSlno = sChild, .EdnType = sType}))
        Assert.True(_bll.RemoveControl(New EMRIPDynamicPageGenerationMasterDto With {.EdnSlno = sGroup, .EdnType = sType}))
        Assert.Equal({"PageStartFor_" & sType & ":1"}, Tree(sType))
    End Sub

    <Fact>
    Public Sub ImportForm_RemapsSerialsParentsStartRowAndTemplates_ZeroWithoutStartRow()
        ' The rows carry source serials in the 900s, and the child points at 901. Import must
        ' replace both with new values.
        Dim Row = Function(sSlno As String, sDesc As String, sControlType As String, sParent As String, sOrder As String) New EMRIPDynamicPageGenerationMasterDto With {
            .EdnSlno = sSlno, .EdcDesc = sDesc, .EdcControlType = sControlType, .EdnParentTSlno = sParent, .EdnOrder = sOrder, .EdcRepKey = "Imported store form",
            .EmcPageSetType = "I", .EdcControlData = "", .EdcMandatory = "", .EdnActive = "1"}
        Dim lstControls As New List(Of EMRIPDynamicPageGenerationMasterDto) From {
            Row("900", "PageStartFor_77", "", "", "0"), Row("901", "G", "NEWDIV", "", "1"), Row("902", "C", "DBLTEXTAREA", "901", "1"), Row("903", "T", "TEXTAREA", "", "2")}
        Dim lstTemplates As New List(Of EMRItemTemplateDto) From {
            New EMRItemTemplateDto With {.TemplateType = "EDNSLNO_902", .TemplateDescription = "first"},
            New EMRItemTemplateDto With {.TemplateType = "EDNSLNO_902_1", .TemplateDescription = "second"}}

        ' A list without its start row imports nothing and returns 0.
        Assert.Equal(0L, _bll.ImportForm("I", lstControls.Skip(1).ToList(), True, "", lstTemplates, "NS", "Other", "False", "", "PM"))
        ' "True" and "Y" add SingleUse=True and Maximise=Y to the menu URL. The module and tree id
        ' go on the sub-menu.
        Dim sType As String = CStr(_bll.ImportForm("I", lstControls, True, "", lstTemplates, "NS", "Other", "True", "Y", "PM"))
        Assert.Equal({"PageStartFor_" & sType & ":1", "G:1", "C:2", "T:1"}, Tree(sType))
        Dim sGroup As String = Db.Scalar("SELECT edn_slno FROM emr_dynamic_page WHERE edn_type = @p0 AND edc_desc = 'G'", CInt(sType)) & ""
        Dim sChild As String = Db.Scalar("SELECT edn_slno FROM emr_dynamic_page WHERE edn_type = @p0 AND edc_desc = 'C' AND edn_parentslno = @p1", CInt(sType), CInt(sGroup)) & ""
        ' Both templates move to the child's new serial, and the "_1" suffix of the second is
        ' kept.
        Assert.Equal({"EDNSLNO_" & sChild & "|first", "EDNSLNO_" & sChild & "_1|second"},
                     Db.Column("SELECT tmc_type || '|' || tmc_desc FROM emr_item_template WHERE tmc_type LIKE @p0 ORDER BY tmc_slno", "EDNSLNO_" & sChild & "%"))
        Assert.Equal({"NS|PM|../EMR/EMRIPDynamicPageGeneration.aspx?PageType=" & sType & "&Title=Imported%20store%20form&Module=NS&PageAction=Other&PageFor=IP&SingleUse=True&Maximise=Y"},
                     Db.Column("SELECT s.module_code || '|' || s.tree_id || '|' || m.menuurl FROM web_menu m JOIN web_submenu s USING (nmain_menu) WHERE m.menuurl LIKE @p0", "%PageType=" & sType & "&%"))
    End Sub

End Class
