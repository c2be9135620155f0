Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' The form store. A form (page type EDN_TYPE) is one page start row, with no control type and
    ''' EDC_DESC "PageStartFor_&lt;type&gt;", and one row per control; a control's parent is
    ''' EDN_PARENTSLNO and its place among its siblings is EDN_ORDER. Methods that answer True or
    ''' False log a failure and answer False.
    ''' </summary>
    Public Class EMRIPDynamicPageGenerationMasterBLL

        ''' <summary>
        ''' Each row carries a sort path built as an array. A row without a parent starts it with 0
        ''' when it has no control type (the start row) or 1 when it does, then adds its order and
        ''' serial. A child adds [1, order, serial] to its parent's path. ORDER BY compares the
        ''' arrays element by element. For example, take start row 5 [0,0,5], control 7 at order 1
        ''' [1,1,7], its child 9 [1,1,7,1,1,9] and control 8 at order 2 [1,2,8]. They sort as 5, 7,
        ''' 9, 8, so a child lands between its parent and the parent's next sibling.
        ''' </summary>
        Private Const TreeSql As String =
            "WITH RECURSIVE tree AS (" &
            " SELECT d.*, 1 AS lvl, ARRAY[CASE WHEN d.edc_controltype IS NULL THEN 0 ELSE 1 END, d.edn_order, d.edn_slno] AS path" &
            " FROM emr_dynamic_page d WHERE d.edn_type = @p0 AND d.edn_parentslno IS NULL" &
            " UNION ALL" &
            " SELECT c.*, t.lvl + 1, t.path || ARRAY[1, c.edn_order, c.edn_slno]" &
            " FROM emr_dynamic_page c JOIN tree t ON c.edn_parentslno = t.edn_slno)" &
            " SELECT edn_slno AS ""EDN_SLNO"", edn_type AS ""EDN_TYPE"", edc_desc AS ""EDC_DESC"", edn_parentslno AS ""EDN_PARENTSLNO"", edn_parentform AS ""EDN_PARENTFORM"","  &
            " edn_order AS ""EDN_ORDER"", edn_active AS ""EDN_ACTIVE"", edc_repkey AS ""EDC_REPKEY"", emc_type AS ""EMC_TYPE"", edc_controltype AS ""EDC_CONTROLTYPE"","  &
            " edc_controldata AS ""EDC_CONTROLDATA"", edc_controlstyle AS ""EDC_CONTROLSTYLE"", edc_mandatory AS ""EDC_MANDATORY"", edc_controlscript AS ""EDC_CONTROLSCRIPT"", lvl AS ""LEVEL""" &
            " FROM tree ORDER BY path"

        ''' <summary>
        ''' One more than the largest page type in use, or 1 when the table is empty. Nothing is
        ''' stored here, so the number is only taken once a row with it is inserted.
        ''' </summary>
        Private Const NewTypeSql As String = "SELECT COALESCE(MAX(edn_type), 0) + 1 FROM emr_dynamic_page"

        Private Const SiblingsSql As String =
            " FROM emr_dynamic_page s WHERE s.edn_type = @p0 AND s.edc_controltype IS NOT NULL AND s.edn_parentslno IS NOT DISTINCT FROM @p1::int"

        ''' <summary>
        ''' Because every failing action throws out of its Using block, its DataAccess is disposed
        ''' without Commit, so a transactional action leaves nothing behind when it answers False.
        ''' </summary>
        Private Function Attempt(ByVal sMethod As String, ByVal oAction As Func(Of Boolean)) As Boolean
            Try
                Return oAction()
            Catch ex As Exception
                Dim oGen As New GenFunction()
                oGen.AddToLogFile("Method : " & sMethod & " , Exception: " & ex.Message, ex, "", "")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' The form's rows depth-first, the start row first, siblings in EDN_ORDER, with LEVEL 1
        ''' for the start row and the top-level controls and the parent's LEVEL + 1 for a child;
        ''' Nothing when the form has no rows.
        ''' </summary>
        Public Function GenerateTreeForType(ByVal sType As String) As DataTable
            Using db As New DataAccess()
                ' A type that is not a whole number becomes NULL, which matches no row, so the
                ' method answers Nothing.
                Dim dt As DataTable = db.Table(TreeSql, DataAccess.Num(sType))
                ' Callers must test for Nothing, not for an empty table.
                If dt.Rows.Count = 0 Then Return Nothing
                Return dt
            End Using
        End Function

        ''' <summary>The forms (PageType, PageLabel) of kind I when bIp, R when bOther, else O.</summary>
        Public Function GetMasterPageList(ByVal sFilter As String, ByVal bIp As Boolean, ByVal bOther As Boolean) As DataTable
            ' bIp is checked first, so it wins when both flags are True.
            Dim sKind As String = If(bIp, "I", If(bOther, "R", "O"))
            Using db As New DataAccess()
                ' Only start rows (no control type) are read, which gives one row per form. A
                ' Nothing filter becomes empty text, so the pattern is '%%' and matches every form
                ' whose label is not NULL. A % or _ typed in the filter works as a wildcard.
                Return db.Table("SELECT edn_type AS ""PageType"", edc_repkey AS ""PageLabel"" FROM emr_dynamic_page" &
                                " WHERE edc_controltype IS NULL AND emc_type = @p0 AND edc_repkey LIKE '%' || @p1 || '%' ORDER BY edn_type", sKind, sFilter & "")
            End Using
        End Function

        Public Function GetAllControl(ByVal dto As EMRIPDynamicPageGenerationMasterDto) As DataTable
            Using db As New DataAccess()
                ' This is a flat list with no tree. The start row is left out, and controls with
                ' equal order are kept in serial order.
                Return db.Table("SELECT edc_desc AS ""CntrlLabel"", edn_slno AS ""ednslno"" FROM emr_dynamic_page" &
                                " WHERE edn_type = @p0 AND edc_controltype IS NOT NULL ORDER BY edn_order, edn_slno", DataAccess.Num(dto.EdnType))
            End Using
        End Function

        ''' <summary>The controls of the prior form of the form, of the given control type when one is given.</summary>
        Public Function GetControlsofPrior(ByVal sType As String, ByVal sControlType As String) As DataTable
            Using db As New DataAccess()
                ' The form's start row f supplies EDN_PARENTFORM, the page type of the prior form.
                ' Limiting f to the start row gives each prior control one match. An empty or
                ' Nothing control type turns @p1 into '', which disables the type filter.
                Return db.Table("SELECT p.edc_desc AS ""EDC_DESC"", p.edn_slno AS ""EDN_SLNO"", p.edn_type AS ""EDN_TYPE"" FROM emr_dynamic_page p" &
                                " JOIN emr_dynamic_page f ON p.edn_type = f.edn_parentform" &
                                " WHERE f.edn_type = @p0 AND f.edc_controltype IS NULL AND p.edc_controltype IS NOT NULL" &
                                " AND (@p1 = '' OR p.edc_controltype = @p1) ORDER BY p.edn_order, p.edn_slno", DataAccess.Num(sType), sControlType & "")
            End Using
        End Function

        Public Function GetNewTypeIdForMasterPage() As String
            Using db As New DataAccess()
                ' The number is answered as text.
                Return CStr(db.Scalar(NewTypeSql))
            End Using
        End Function

        ''' <summary>
        ''' Stores a new row. A control goes last among its siblings, or right before (InsertAction
        ''' B) or after (A) the control SelId, among that control's siblings. The caption comes
        ''' escaped for an SQL string literal and is stored as that literal reads.
        ''' </summary>
        Public Function AddControl(ByVal dto As EMRIPDynamicPageGenerationMasterDto) As Boolean
            Return Attempt("AddControl", Function()
                                             ' The transaction makes the sibling shift and the
                                             ' insert commit together; if either fails, both are
                                             ' rolled back.
                                             Using db As New DataAccess(True)
                                                 Dim oType As Object = DataAccess.Num(dto.EdnType)
                                                 ' An empty or non-numeric parent becomes NULL, so
                                                 ' the new row sits at the top level.
                                                 Dim oParent As Object = DataAccess.Num(dto.EdnParentTSlno)
                                                 ' A row without a control type, such as a start row,
                                                 ' keeps order 0 and shifts nothing.
                                                 Dim nOrder As Integer = 0
                                                 If Not String.IsNullOrEmpty(dto.EdcControlType) Then
                                                     ' Only the first letter counts, in either case, so
                                                     ' "after" acts as A.
                                                     Dim sAction As String = UCase(Left(dto.InsertAction & "", 1))
                                                     Dim dtSel As New DataTable()
                                                     If sAction = "B" Or sAction = "A" Then
                                                         ' The selected control is looked up within this form
                                                         ' only. An unknown SelId, or one from another form,
                                                         ' leaves dtSel empty and falls through to appending.
                                                         dtSel = db.Table("SELECT edn_order, edn_parentslno FROM emr_dynamic_page WHERE edn_slno = @p0 AND edn_type = @p1", DataAccess.Num(dto.SelId), oType)
                                                     End If
                                                     If dtSel.Rows.Count > 0 Then
                                                         ' The new control takes the selected control's
                                                         ' parent, whatever EdnParentTSlno held.
                                                         oParent = dtSel.Rows(0)("edn_parentslno")
                                                         ' For example, if the selected control has order 3,
                                                         ' B gives the new control order 3 and A gives it
                                                         ' order 4.
                                                         nOrder = CInt(dtSel.Rows(0)("edn_order")) + If(sAction = "A", 1, 0)
                                                         ' Every sibling at or after the new place moves down
                                                         ' one to make room. For example, when inserting
                                                         ' after order 3 among siblings 1 to 4, nOrder is 4,
                                                         ' the old 4 becomes 5 and the new control takes 4.
                                                         db.Execute("UPDATE emr_dynamic_page SET edn_order = edn_order + 1 WHERE edn_slno IN (SELECT s.edn_slno" & SiblingsSql & " AND s.edn_order >= @p2)", oType, oParent, nOrder)
                                                     Else
                                                         ' The control is appended after the highest sibling
                                                         ' order, or given order 1 when the parent has no
                                                         ' controls yet.
                                                         nOrder = CInt(db.Scalar("SELECT COALESCE(MAX(s.edn_order), 0) + 1" & SiblingsSql, oType, oParent))
                                                     End If
                                                 End If
                                                 ' Doubled quotes are turned back into single ones,
                                                 ' so O''Brien is stored as O'Brien. A Nothing
                                                 ' caption throws here and the add answers False. New
                                                 ' rows start inactive (0) until ActivatePage.
                                                 InsertRow(db, dto, dto.EdcDesc.Replace("''", "'"), oType, oParent, nOrder, 0)
                                                 db.Commit()
                                                 Return True
                                             End Using
                                         End Function)
        End Function

        ''' <summary>
        ''' The rows are stored with nothing left in between, and the method answers the serial the
        ''' database assigned through RETURNING. The ::int casts let NULL parameters be typed. An
        ''' empty control type is stored as NULL, and that NULL is what marks a start row. A Nothing
        ''' mandatory flag becomes empty text.
        ''' </summary>
        Private Function InsertRow(ByVal db As DataAccess, ByVal dto As EMRIPDynamicPageGenerationMasterDto, ByVal sDesc As String, ByVal oType As Object, ByVal oParent As Object, ByVal nOrder As Integer, ByVal nActive As Integer) As Integer
            Return CInt(db.Scalar("INSERT INTO emr_dynamic_page (edn_type, edc_desc, edn_parentslno, edn_parentform, edn_order, edn_active, edc_repkey, emc_type," &
                                  " edc_controltype, edc_controldata, edc_controlstyle, edc_mandatory, edc_controlscript, edn_templateslno, edc_usercode)" &
                                  " VALUES (@p0, @p1, @p2::int, @p3::int, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13::int, @p14) RETURNING edn_slno",
                                  oType, sDesc, oParent, DataAccess.Num(dto.EdnParentForm), nOrder, nActive, dto.EdcRepKey, dto.EmcPageSetType,
                                  If(String.IsNullOrEmpty(dto.EdcControlType), Nothing, dto.EdcControlType), dto.EdcControlData, dto.EdcControlStyle,
                                  dto.EdcMandatory & "", dto.EdcControlScript, DataAccess.Num(dto.EdnTemplateSlno), dto.UserCode))
        End Function

        ''' <summary>Stores the control's new properties; the caption as AddControl stores it.</summary>
        Public Function UpdateControl(ByVal dto As EMRIPDynamicPageGenerationMasterDto) As Boolean
            Return Attempt("UpdateControl", Function()
                                                Using db As New DataAccess()
                                                    ' Order, parent, active flag and script are left as
                                                    ' they were. The method answers True only when the
                                                    ' serial matched a row.
                                                    Return db.Execute("UPDATE emr_dynamic_page SET edc_desc = @p1, edc_controltype = @p2, edc_controldata = @p3, edc_controlstyle = @p4," &
                                                                      " edc_mandatory = @p5, edn_templateslno = @p6::int WHERE edn_slno = @p0",
                                                                      DataAccess.Num(dto.EdnSlno), dto.EdcDesc.Replace("''", "'"), dto.EdcControlType, dto.EdcControlData, dto.EdcControlStyle,
                                                                      dto.EdcMandatory & "", DataAccess.Num(dto.EdnTemplateSlno)) > 0
                                                End Using
                                            End Function)
        End Function

        ''' <summary>The stored control dto.EdnSlno; dto itself when there is none.</summary>
        Public Function GetControlProperty(ByVal dto As EMRIPDynamicPageGenerationMasterDto) As EMRIPDynamicPageGenerationMasterDto
            Using db As New DataAccess()
                ' A non-numeric serial becomes NULL and finds no row.
                Dim dt As DataTable = db.Table("SELECT * FROM emr_dynamic_page WHERE edn_slno = @p0", DataAccess.Num(dto.EdnSlno))
                ' A missing row therefore leaves the caller's own values in place.
                If dt.Rows.Count = 0 Then Return dto
                Dim r As DataRow = dt.Rows(0)
                ' Each column is turned into text, NULL becoming empty. SelId, InsertAction,
                ' UserCode and the menu fields stay Nothing.
                Return New EMRIPDynamicPageGenerationMasterDto With {
                    .EdnSlno = r("edn_slno") & "", .EdnType = r("edn_type") & "", .EdcDesc = r("edc_desc") & "",
                    .EdnParentTSlno = r("edn_parentslno") & "", .EdnParentForm = r("edn_parentform") & "", .EdnOrder = r("edn_order") & "",
                    .EdnActive = r("edn_active") & "", .EdcRepKey = r("edc_repkey") & "", .EmcPageSetType = r("emc_type") & "",
                    .EdcControlType = r("edc_controltype") & "", .EdcControlData = r("edc_controldata") & "", .EdcControlStyle = r("edc_controlstyle") & "",
                    .EdcMandatory = r("edc_mandatory") & "", .EdcControlScript = r("edc_controlscript") & "", .EdnTemplateSlno = r("edn_templateslno") & ""}
            End Using
        End Function

        Public Function GetControlType(ByVal dto As EMRIPDynamicPageGenerationMasterDto) As DataTable
            Using db As New DataAccess()
                ' The answer has one row, or none for an unknown serial.
                Return db.Table("SELECT edc_controltype AS ""ControlType"" FROM emr_dynamic_page WHERE edn_slno = @p0", DataAccess.Num(dto.EdnSlno))
            End Using
        End Function

        ''' <summary>The child rows of the control dto.EdnSlno.</summary>
        Public Function GetChildCountForParent(ByVal dto As EMRIPDynamicPageGenerationMasterDto) As DataTable
            Using db As New DataAccess()
                ' Only direct children are returned; callers count the rows themselves.
                Return db.Table("SELECT edn_slno FROM emr_dynamic_page WHERE edn_parentslno = @p0", DataAccess.Num(dto.EdnSlno))
            End Using
        End Function

        Public Function ChkIfControlHasSavedData(ByVal sType As String, ByVal sSlno As String) As Boolean
            Using db As New DataAccess()
                ' Only the serial number is looked up in the saved data table.
                Return CBool(db.Scalar("SELECT EXISTS (SELECT 1 FROM emr_dynamic_page_data WHERE edn_slno = @p0)", DataAccess.Num(sSlno)))
            End Using
        End Function

        ''' <summary>Deletes the control; refused (False) while it has children or saved data.</summary>
        Public Function RemoveControl(ByVal dto As EMRIPDynamicPageGenerationMasterDto) As Boolean
            Return Attempt("RemoveControl", Function()
                                                Using db As New DataAccess()
                                                    ' All checks run in the one DELETE, so nothing can
                                                    ' change between check and delete. The start row can
                                                    ' never be removed, because it has no control type.
                                                    ' An unknown serial also answers False. Siblings are
                                                    ' not renumbered, which leaves a gap in the order;
                                                    ' appending and moving still work across gaps.
                                                    Return db.Execute("DELETE FROM emr_dynamic_page WHERE edn_slno = @p0 AND edc_controltype IS NOT NULL" &
                                                                      " AND NOT EXISTS (SELECT 1 FROM emr_dynamic_page c WHERE c.edn_parentslno = @p0)" &
                                                                      " AND NOT EXISTS (SELECT 1 FROM emr_dynamic_page_data v WHERE v.edn_slno = @p0)", DataAccess.Num(dto.EdnSlno)) > 0
                                                End Using
                                            End Function)
        End Function

        Public Function MoveControlUp(ByVal dto As EMRIPDynamicPageGenerationMasterDto) As Boolean
            ' "Up" means the nearest sibling with a smaller (order, serial), taken from the
            ' highest down.
            Return MoveControl(dto.EdnSlno, "<", "DESC")
        End Function

        Public Function MoveControlDown(ByVal dto As EMRIPDynamicPageGenerationMasterDto) As Boolean
            ' "Down" means the nearest sibling with a larger (order, serial), taken from the
            ' lowest up.
            Return MoveControl(dto.EdnSlno, ">", "ASC")
        End Function

        ''' <summary>Swaps the control's place with the sibling right before or after it.</summary>
        Private Function MoveControl(ByVal sSlno As String, ByVal sSide As String, ByVal sDirection As String) As Boolean
            Return Attempt("MoveControl", Function()
                                              Using db As New DataAccess()
                                                  ' cur is the control and nb its neighbour among the
                                                  ' same form's controls under the same parent. The
                                                  ' row comparison on (order, serial) keeps siblings
                                                  ' strictly ordered even when orders tie. The single
                                                  ' UPDATE swaps their orders: for A at 2 and B at 3,
                                                  ' moving B up gives B 2 and A 3. With no neighbour,
                                                  ' nb is empty, nothing changes and the answer is
                                                  ' False.
                                                  Return db.Execute("WITH cur AS (SELECT edn_slno, edn_type, edn_parentslno, edn_order FROM emr_dynamic_page WHERE edn_slno = @p0 AND edc_controltype IS NOT NULL)," &
                                                                    " nb AS (SELECT s.edn_slno, s.edn_order FROM emr_dynamic_page s, cur WHERE s.edn_type = cur.edn_type AND s.edc_controltype IS NOT NULL" &
                                                                    " AND s.edn_parentslno IS NOT DISTINCT FROM cur.edn_parentslno AND (s.edn_order, s.edn_slno) " & sSide & " (cur.edn_order, cur.edn_slno)" &
                                                                    " ORDER BY s.edn_order " & sDirection & ", s.edn_slno " & sDirection & " LIMIT 1)" &
                                                                    " UPDATE emr_dynamic_page d SET edn_order = CASE WHEN d.edn_slno = cur.edn_slno THEN nb.edn_order ELSE cur.edn_order END" &
                                                                    " FROM cur, nb WHERE d.edn_slno IN (cur.edn_slno, nb.edn_slno)", DataAccess.Num(sSlno)) > 0
                                              End Using
                                          End Function)
        End Function

        ''' <summary>Marks the form's rows active.</summary>
        Public Function ActivatePage(ByVal dto As EMRIPDynamicPageGenerationMasterDto) As Boolean
            Return Attempt("ActivatePage", Function()
                                               Using db As New DataAccess()
                                                   ' This covers every row of the form, the start row
                                                   ' included. It answers False when the type has no
                                                   ' rows.
                                                   Return db.Execute("UPDATE emr_dynamic_page SET edn_active = 1 WHERE edn_type = @p0", DataAccess.Num(dto.EdnType)) > 0
                                               End Using
                                           End Function)
        End Function

        Public Function SaveCommonStyleForPage(ByVal sType As String, ByVal sStyle As String) As Boolean
            ' The page-wide style lives on the form's start row.
            Return SaveOnStartRow(sType, "edc_controlstyle", sStyle)
        End Function

        Public Function SaveCommonScriptForPage(ByVal sType As String, ByVal sScript As String) As Boolean
            ' The page-wide script lives on the start row too.
            Return SaveOnStartRow(sType, "edc_controlscript", sScript)
        End Function

        Private Function SaveOnStartRow(ByVal sType As String, ByVal sColumn As String, ByVal sValue As String) As Boolean
            Return Attempt("SaveOnStartRow", Function()
                                                 Using db As New DataAccess()
                                                     ' The column name is joined into the SQL text, and
                                                     ' its two callers pass only fixed column names. Only
                                                     ' the start row (no control type) is updated.
                                                     Return db.Execute("UPDATE emr_dynamic_page SET " & sColumn & " = @p1 WHERE edn_type = @p0 AND edc_controltype IS NULL", DataAccess.Num(sType), sValue) > 0
                                                 End Using
                                             End Function)
        End Function

        ''' <summary>The control's own script; empty when it has none.</summary>
        Public Function FetchJavaScriptForEdit(ByVal sSlno As String) As String
            Using db As New DataAccess()
                ' The query gives Nothing when there is no row and DBNull when the script is NULL;
                ' appending "" turns both into empty text.
                Return db.Scalar("SELECT edc_controlscript FROM emr_dynamic_page WHERE edn_slno = @p0", DataAccess.Num(sSlno)) & ""
            End Using
        End Function

        Public Function SaveScriptForEdslno(ByVal sSlno As String, ByVal sScript As String) As Boolean
            Return Attempt("SaveScriptForEdslno", Function()
                                                      Using db As New DataAccess()
                                                          ' It answers False when the serial matches no row.
                                                          Return db.Execute("UPDATE emr_dynamic_page SET edc_controlscript = @p1 WHERE edn_slno = @p0", DataAccess.Num(sSlno), sScript) > 0
                                                      End Using
                                                  End Function)
        End Function

        ''' <summary>The name of the module's menu item called sName; Nothing when it has none.</summary>
        Public Function CheckIfNameForPageExistInWebMenu(ByVal sName As String, ByVal sModuleCode As String) As String
            Using db As New DataAccess()
                ' Parameters go in name then module, as @p0 and @p1. A NULL menu name can never
                ' equal the name, so the result is Nothing or a value, never DBNull.
                Dim oName As Object = db.Scalar("SELECT menuname FROM web_menu WHERE module_code = @p1 AND menuname = @p0 LIMIT 1", sName, sModuleCode)
                ' Nothing here means no item of that exact name exists in the module.
                If IsNothing(oName) Then Return Nothing
                Return oName & ""
            End Using
        End Function

        ''' <summary>
        ''' Adds the form's menu item (dto.NSubMenuName, dto.CMenuURL) under the sub-menu
        ''' dto.NMainMenu, or under a new group of that name in the module's menu tree.
        ''' </summary>
        Public Function AddNewFormToWebMenu(ByVal dto As EMRIPDynamicPageGenerationMasterDto, ByVal sIPOP As String, ByVal bNewGroup As Boolean, ByVal sModuleCode As String, ByVal sTreeId As String) As Boolean
            Return Attempt("AddNewFormToWebMenu", Function()
                                                      ' The transaction keeps a new group and its item
                                                      ' together; neither stays if the item insert fails.
                                                      Using db As New DataAccess(True)
                                                          AddMenuItem(db, dto, sIPOP, bNewGroup, sModuleCode, sTreeId)
                                                          db.Commit()
                                                          Return True
                                                      End Using
                                                  End Function)
        End Function

        Private Sub AddMenuItem(ByVal db As DataAccess, ByVal dto As EMRIPDynamicPageGenerationMasterDto, ByVal sIPOP As String, ByVal bNewGroup As Boolean, ByVal sModuleCode As String, ByVal sTreeId As String)
            ' A non-numeric NMainMenu becomes NULL.
            Dim oMainMenu As Object = DataAccess.Num(dto.NMainMenu)
            If bNewGroup Then
                ' A new group takes the item's own name, and its new key from RETURNING replaces
                ' NMainMenu as the item's parent.
                oMainMenu = db.Scalar("INSERT INTO web_submenu (submenu_name, module_code, tree_id) VALUES (@p0, @p1, @p2) RETURNING nmain_menu", dto.NSubMenuName, sModuleCode, sTreeId)
            End If
            db.Execute("INSERT INTO web_menu (nmain_menu, menuname, menuurl, module_code, page_for) VALUES (@p0::int, @p1, @p2, @p3, @p4)",
                       oMainMenu, dto.NSubMenuName, dto.CMenuURL, sModuleCode, sIPOP)
        End Sub

        ''' <summary>
        ''' Stores an imported form under a new page type: each control gets a new serial number,
        ''' parents, the start row and the templates' EDNSLNO_&lt;n&gt; types follow them, and the
        ''' menu item is added with the address a new form gets. Answers the new page type, or 0.
        ''' </summary>
        Public Function ImportForm(ByVal sFormType As String, ByVal lstControls As List(Of EMRIPDynamicPageGenerationMasterDto), ByVal bNewGroup As Boolean,
                                   ByVal sSubMenuId As String, ByVal lstTemplates As List(Of EMRItemTemplateDto), ByVal sModuleCode As String,
                                   ByVal sPageAction As String, ByVal sSingleUse As String, ByVal sMaximize As String, ByVal sMenuType As String) As Long
            ' nType is declared outside the lambda, because Attempt answers only True or False.
            Dim nType As Integer = 0
            If Not Attempt("ImportForm", Function()
                                             Using db As New DataAccess(True)
                                                 ' The new type is read inside the import's
                                                 ' transaction.
                                                 nType = CInt(db.Scalar(NewTypeSql))
                                                 ' This maps each imported serial, as text, to the
                                                 ' serial assigned on insert.
                                                 Dim dicSlno As New Dictionary(Of String, Integer)
                                                 ' First throws when no row lacks a control type; the
                                                 ' import then answers 0. The start row's caption is
                                                 ' renamed to suit the new type.
                                                 Dim oStart As EMRIPDynamicPageGenerationMasterDto = lstControls.First(Function(c) String.IsNullOrEmpty(c.EdcControlType))
                                                 oStart.EdcDesc = "PageStartFor_" & nType
                                                 For Each dto As EMRIPDynamicPageGenerationMasterDto In lstControls
                                                     ' Every row is inserted first with no parent,
                                                     ' because a parent's new serial may not exist yet. A
                                                     ' non-numeric order or active flag counts as 0
                                                     ' through Val. A repeated imported serial keeps the
                                                     ' last insert in the map.
                                                     dicSlno(dto.EdnSlno) = InsertRow(db, dto, dto.EdcDesc, nType, DBNull.Value, CInt(Val(dto.EdnOrder)), CInt(Val(dto.EdnActive)))
                                                 Next
                                                 ' In Visual Basic, Nothing <> "" is False, so a
                                                 ' Nothing parent counts as no parent.
                                                 For Each dto As EMRIPDynamicPageGenerationMasterDto In lstControls.Where(Function(c) c.EdnParentTSlno <> "")
                                                     ' A parent serial that is not among the imported
                                                     ' rows throws KeyNotFoundException, and the whole
                                                     ' import rolls back.
                                                     db.Execute("UPDATE emr_dynamic_page SET edn_parentslno = @p1 WHERE edn_slno = @p0", dicSlno(dto.EdnSlno), dicSlno(dto.EdnParentTSlno))
                                                 Next
                                                 For Each oTemplate As EMRItemTemplateDto In lstTemplates
                                                     Dim sParts As String() = oTemplate.TemplateType.Split("_"c)
                                                     ' For example, EDNSLNO_12, with 12 imported as 57,
                                                     ' becomes EDNSLNO_57. A type without an underscore,
                                                     ' or with an unmapped number, throws and rolls back
                                                     ' the import.
                                                     sParts(1) = CStr(dicSlno(sParts(1)))
                                                     db.Execute("INSERT INTO emr_item_template (tmc_type, tmc_desc) VALUES (@p0, @p1)", String.Join("_", sParts), oTemplate.TemplateDescription)
                                                 Next
                                                 ' The two-argument If falls back to sFormType only
                                                 ' when the start row's kind is Nothing; empty text
                                                 ' is kept as it is.
                                                 Dim sKind As String = If(oStart.EmcPageSetType, sFormType)
                                                 Dim sIPOP As String = If(sKind = "I", "IP", If(sKind = "R", "OR", "OP"))
                                                 Dim oMenu As New EMRIPDynamicPageGenerationMasterDto With {.NSubMenuName = oStart.EdcRepKey, .NMainMenu = sSubMenuId}
                                                 oMenu.CMenuURL = If(sModuleCode.Trim = "WP", "", "../") & "EMR/EMRIPDynamicPageGeneration.aspx?PageType=" & nType & "&Title=" & Uri.EscapeDataString(oStart.EdcRepKey) &
                                                                  "&Module=" & sModuleCode & "&PageAction=" & sPageAction.Trim & "&PageFor=" & sIPOP & "&SingleUse=" & sSingleUse
                                                 ' Only the exact value "Y" adds the flag.
                                                 If sMaximize = "Y" Then oMenu.CMenuURL &= "&Maximise=Y"
                                                 ' sMenuType becomes the tree of a new group;
                                                 ' sSubMenuId is the existing group otherwise.
                                                 AddMenuItem(db, oMenu, sIPOP, bNewGroup, sModuleCode, sMenuType)
                                                 db.Commit()
                                                 Return True
                                             End Using
                                         End Function) Then Return 0
            Return nType
        End Function

    End Class

End Namespace
