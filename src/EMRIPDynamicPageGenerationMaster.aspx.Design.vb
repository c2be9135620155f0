Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

Partial Class EMR_EMRIPDynamicPageGenerationMaster
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState


#Region "General Controls And Code Starts Here"

    ''' <summary>
    ''' Rebuilds the designer preview of one page type from its stored control tree: each row
    ''' becomes a server control, AddLabelForControl wraps it with its caption and toolbar, and the
    ''' wrappers are nested into group divs by each row's Level. A Stack of open container divs
    ''' carries the nesting. Pushing saves the current container before a deeper group opens, and
    ''' popping folds a child container into its parent when a shallower row or the end of the tree
    ''' arrives. Meanwhile each row's style text is gathered into one CSS string keyed by wrapper
    ''' ids, and each row's script is joined and passed to _genFun.RunScript when chkRunscript is
    ''' ticked. The finished tree replaces the contents of plsHolderControlDesign, and the method
    ''' returns True only after that, and False on an empty type, a missing tree or any exception.
    ''' </summary>
    Private Function CreatePageFor(ByVal _PgType As String) As Boolean

        Try
            ' The data-linking lookup reads hdnPageType, not _PgType, and runs before the
            ' empty-type check below, so it happens even when the method then returns False.
            If Not String.IsNullOrEmpty(hdnPageType.Value.Trim) Then
                GetAllControlsForDataLinking(hdnPageType.Value)
            End If

            ' The loop treats the rows as ordered, because nesting is worked out by comparing each
            ' row's Level with _level and with the previous row, and by peeking at the next row's
            ' EDN_PARENTSLNO.
            Dim _DtTree As New DataTable
            ' Each entry is a container div that is still open. The bottom entry is the outermost
            ' container and ends up as the single root added to the placeholder.
            Dim _stackForGroupDivHierarchy As New Stack
            ' _level is the Level at which the current container accepts wrappers. Each placement
            ' branch after the Select compares the row's Level against it.
            Dim _level As Integer = 1
            Dim _EMRIPDynamicPageGenerationMasterBLL As New EMRIPDynamicPageGenerationMasterBLL

            ' NewDivcontrol is the container that currently receives wrappers. It is swapped for a
            ' new div when a group opens, and replaced by a popped container when the tree climbs
            ' back up.
            Dim NewDivcontrol As New HtmlGenericControl("div")
            ' Collects CSS lines, each prefixed with an id selector, and is written to stlCustom
            ' at the end.
            Dim _pageStyles As String = ""
            ' Collects each row's EDC_CONTROLSCRIPT, one per line, in row order.
            Dim _ControlScript As String = ""
            If String.IsNullOrEmpty(_PgType) Then
                Return False
            End If
            ' The placeholder is emptied only after the type check, and the new tree is added only
            ' at the very end. A failure part way through therefore leaves it empty rather than
            ' half built.
            plsHolderControlDesign.Controls.Clear()

            ' A Nothing result skips everything below and returns False.
            _DtTree = _EMRIPDynamicPageGenerationMasterBLL.GenerateTreeForType(_PgType)
            If Not IsNothing(_DtTree) Then
                Dim _dtPriorTree As New DataTable
                ' Only the first row's EDN_PARENTFORM is read, and a table with no rows throws
                ' here, so the catch returns False. When a parent form is named, its tree is
                ' loaded so PRIORFORMCONTROL rows can look up captions in it. Otherwise
                ' _dtPriorTree stays an empty table with no columns.
                If Not IsDBNull(_DtTree.Rows(0).Item("EDN_PARENTFORM")) Then
                    _dtPriorTree = _EMRIPDynamicPageGenerationMasterBLL.GenerateTreeForType(_DtTree.Rows(0).Item("EDN_PARENTFORM"))
                End If


                'Prepare Styles For PageStart

                For i As Integer = 0 To _DtTree.Rows.Count - 1

                    ' The page-start row's script is appended too, so the page-level script is
                    ' passed to RunScript together with the control scripts.
                    If Not IsDBNull(_DtTree.Rows(i)("EDC_CONTROLSCRIPT")) Then
                        _ControlScript = _ControlScript & _DtTree.Rows(i)("EDC_CONTROLSCRIPT").ToString & vbCrLf

                        ' The page-start row is recognised by its caption, "PageStartFor_" plus
                        ' the trimmed type: type "ADM" gives "PageStartFor_ADM". That row's script
                        ' alone is also put into both script editor fields.
                        If _DtTree.Rows(i)("EDC_DESC") = "PageStartFor_" & _PgType.Trim Then
                            txtCommonScript.Value = _DtTree.Rows(i)("EDC_CONTROLSCRIPT")
                            hidCommonScript.Value = _DtTree.Rows(i)("EDC_CONTROLSCRIPT")
                        End If

                    Else
                        ' A page-start row without a script clears both fields, so text from a
                        ' previously loaded page type does not linger.
                        If _DtTree.Rows(i)("EDC_DESC") = "PageStartFor_" & _PgType.Trim Then
                            txtCommonScript.Value = ""
                            hidCommonScript.Value = ""
                        End If
                    End If


                    ' Only the page-start row, which has no control type, supplies the page-wide
                    ' styles. And evaluates both tests.
                    If IsDBNull(_DtTree.Rows(i)("EDC_CONTROLTYPE")) And _DtTree.Rows(i)("EDC_DESC") = "PageStartFor_" & _PgType.Trim Then
                        If Not IsDBNull(_DtTree.Rows(i)("EDC_CONTROLSTYLE")) Then
                            ' The editor field gets the raw style text unchanged. The copy added
                            ' to the CSS has one trailing "|" removed.
                            txtCommonStyles.Value = _DtTree.Rows(i)("EDC_CONTROLSTYLE").ToString

                            Dim _commonStyle As String = ""
                            _commonStyle = _DtTree.Rows(i)("EDC_CONTROLSTYLE").ToString
                            If _commonStyle.Trim.Length > 0 Then
                                ' Example: " body{margin:0}| " trims to "body{margin:0}|" and
                                ' becomes "body{margin:0}". Text without a trailing pipe is kept
                                ' as it was, untrimmed.
                                If _commonStyle.Trim.Substring(_commonStyle.Trim.Length - 1, 1) = "|" Then
                                    _commonStyle = _commonStyle.Trim.Remove(_commonStyle.Trim.Length - 1, 1)
                                End If
                            End If

                            _pageStyles = _pageStyles & _commonStyle & " " & vbCrLf
                        Else
                            txtCommonStyles.Value = ""
                        End If
                    End If


                    ' Rows without a control type build nothing and are never placed.
                    If Not IsDBNull(_DtTree.Rows(i)("EDC_CONTROLTYPE")) Then
                        ' Both start as plain Objects and are used late-bound. _AltControl is
                        ' replaced only for DBLTEXTAREA, DROPDOWNFREETEXT and TEXTDROPDOWN, the
                        ' only kinds for which AddLabelForControl reads a second control. Other
                        ' kinds pass this empty Object, which AddLabelForControl does not touch.
                        Dim _AltControl As Object = New Object
                        ' A control type not matched by any Case leaves this a plain Object. The
                        ' late-bound Attributes call in the class step then throws, and the catch
                        ' returns False for the whole page.
                        Dim NewGenControl As Object = New Object



                        ' Each "|"-separated piece later becomes one CSS rule scoped to this row's
                        ' wrapper or group, and blank pieces are skipped.
                        Dim _Styles() As String = (_DtTree.Rows(i).Item("EDC_CONTROLSTYLE") & "").Split("|")

                        ' Matching is on the exact stored type string. Each Case uses EDN_SLNO as
                        ' the control id, which AddLabelForControl turns into the wrapper id
                        ' "divLabel" plus that number, the same id the style rules target.
                        Select Case _DtTree.Rows(i)("EDC_CONTROLTYPE")

                            Case "TEXTAREA"

                                NewGenControl = New HtmlTextArea
                                NewGenControl.ID = _DtTree.Rows(i).Item("EDN_SLNO")
                                NewGenControl.Attributes.Add("runat", "server")

                                ' data-parentid writes the parent row's serial number into the
                                ' rendered markup, linking the field to its group.
                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If


                                ' Null data leaves the area empty.
                                If IsDBNull(_DtTree.Rows(i).Item("EDC_CONTROLDATA")) = False Then
                                    NewGenControl.Value = _DtTree.Rows(i).Item("EDC_CONTROLDATA")
                                End If

                                ' The class step after the Select extends this to "Mandatory
                                ' Control".
                                If _DtTree.Rows(i).Item("EDC_MANDATORY") = "Y" Then
                                    NewGenControl.Attributes.Add("class", "Mandatory")
                                End If

                            ' Built exactly like TEXTAREA. AddLabelForControl has no Case for this
                            ' type string, so it falls to Case Else and keeps its natural size
                            ' instead of the fixed 97% one-line style.
                            Case "TEXTAREASMALL"

                                NewGenControl = New HtmlTextArea
                                NewGenControl.ID = _DtTree.Rows(i).Item("EDN_SLNO")
                                NewGenControl.Attributes.Add("runat", "server")

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If


                                If IsDBNull(_DtTree.Rows(i).Item("EDC_CONTROLDATA")) = False Then
                                    NewGenControl.Value = _DtTree.Rows(i).Item("EDC_CONTROLDATA")
                                End If

                                If _DtTree.Rows(i).Item("EDC_MANDATORY") = "Y" Then
                                    NewGenControl.Attributes.Add("class", "Mandatory")
                                End If

                            Case "DBLTEXTAREA"

                                ' Two text areas are built, with ids SLNO and "TextAreaFor_" plus
                                ' SLNO. AddLabelForControl lays them out in two floated halves.
                                _AltControl = New HtmlTextArea
                                NewGenControl = New HtmlTextArea
                                NewGenControl.id = _DtTree.Rows(i).Item("EDN_SLNO")
                                _AltControl.id = "TextAreaFor_" & _DtTree.Rows(i).Item("EDN_SLNO")

                                ' Data is "left>right": "Pain>Swelling" puts "Pain" in the main
                                ' area and "Swelling" in the second, and with "a>b>c" the "c" is
                                ' dropped. Data without ">" has no index 1, and that includes null
                                ' data, which ToString turns into an empty string. The assignment
                                ' below then throws and the page returns False.
                                Dim _DdlValue() As String = _DtTree.Rows(i).Item("EDC_CONTROLDATA").ToString.Split(">")

                                _AltControl.Value = _DdlValue(1)
                                NewGenControl.Value = _DdlValue(0)


                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If

                            ' JUMPCHECKBOX is both a field and a group opener: its wrapper is
                            ' placed at once, then a new container is opened for the rows under
                            ' it.
                            Case "JUMPCHECKBOX"



                                NewGenControl = New HtmlInputCheckBox
                                NewGenControl.ID = _DtTree.Rows(i).Item("EDN_SLNO")
                                NewGenControl.Attributes.Add("runat", "server")

                                ' Only the first "|" piece is tested. "<T>|x" is checked, while
                                ' "<F>", empty data and any other text leave the box unchecked.
                                Dim _CbValue() As String = _DtTree.Rows(i).Item("EDC_CONTROLDATA").ToString.Split("|")

                                If _CbValue(0) = "<T>" Then
                                    NewGenControl.Checked = True
                                Else
                                    NewGenControl.Checked = False
                                End If

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If


                                ' The wrapper goes into the current container before that
                                ' container is pushed, so the check box sits just outside the
                                ' group it opens.
                                NewDivcontrol.Controls.Add(AddLabelForControl(_DtTree.Rows(i).Item("EDC_DESC"), NewGenControl, _DtTree.Rows(i).Item("EDC_CONTROLTYPE"), _AltControl))

                                ' The current container is saved. Later rows go into the fresh div
                                ' until a shallower row folds the stack back down to it.
                                _stackForGroupDivHierarchy.Push(NewDivcontrol)
                                NewDivcontrol = New HtmlGenericControl("div")

                                Dim divVisible As String = ""
                                ' Assigning 0 to this String stores "0", so the last row, or a
                                ' next row with no parent, gives "0", which matches only a serial
                                ' number of 0.
                                Dim NextRowParentSlno As String
                                If i + 1 >= _DtTree.Rows.Count Then
                                    NextRowParentSlno = 0
                                Else
                                    If IsDBNull(_DtTree.Rows(i + 1)("EDN_PARENTSLNO")) Then
                                        NextRowParentSlno = 0
                                    Else
                                        NextRowParentSlno = _DtTree.Rows(i + 1)("EDN_PARENTSLNO").ToString
                                    End If
                                End If


                                ' If the next row is a child of this one, the div from
                                ' CreateNewDiv becomes the current container itself. Otherwise it
                                ' is placed inside the fresh div, and rows at this depth go into
                                ' the fresh div beside it. Both calls pass an empty divVisible and
                                ' True.
                                If _DtTree.Rows(i)("EDN_SLNO").ToString = NextRowParentSlno Then

                                    NewDivcontrol = CreateNewDiv(_DtTree.Rows(i).Item("EDC_DESC"), _DtTree.Rows(i).Item("EDN_SLNO"), divVisible, True)
                                Else
                                    NewDivcontrol.Controls.Add(CreateNewDiv(_DtTree.Rows(i).Item("EDC_DESC"), _DtTree.Rows(i).Item("EDN_SLNO"), divVisible, True))
                                End If


                                ' Script Push
                                '<<divid | ddlid ? idOfIputControl | arrangeShow>>

                                Dim colids() As String = (_DtTree.Rows(i)("EDC_CONTROLSTYLE") & "").Split("?")
                                ' Style text here is "wrapper rules?group rules". For serial 12,
                                ' "{color:red}?{border:1px solid}" gives "#divLabel12 {color:red}"
                                ' and "#divfor_12 {border:1px solid}". Text without "?" adds no
                                ' CSS at all, because the generic style loop after the Select
                                ' skips JUMPCHECKBOX.
                                If colids.Length > 1 Then
                                    Dim FirstPart() As String = colids(0).Split("|")
                                    For Each _l As String In FirstPart
                                        If _l.Trim.Length > 0 Then
                                            ' A piece equal to this exact comment text is dropped
                                            ' from the wrapper rules, and the other non-blank
                                            ' pieces are kept.
                                            If _l.Trim <> "/*Style For Subbox Division */" Then
                                                If _l.Trim.Length > 0 Then
                                                    If _l.Trim.Substring(_l.Trim.Length - 1, 1) = "|" Then
                                                        _l = _l.Remove(_l.Trim.Length - 1, 1)
                                                    End If
                                                End If
                                                _pageStyles = _pageStyles & "#divLabel" & _DtTree.Rows(i).Item("EDN_SLNO") & " " & _l & vbCrLf
                                            End If
                                        End If
                                    Next
                                End If
                                If colids.Length > 1 Then
                                    ' The group part is split on "|" as well. Anything after a
                                    ' second "?" is ignored, since only the first two parts are
                                    ' read.
                                    Dim SecondPart() As String = colids(1).Split("|")
                                    For Each _l As String In SecondPart
                                        If _l.Trim.Length > 0 Then
                                            If _l.Trim.Length > 0 Then
                                                If _l.Trim.Substring(_l.Trim.Length - 1, 1) = "|" Then
                                                    _l = _l.Remove(_l.Trim.Length - 1, 1)
                                                End If
                                            End If
                                            _pageStyles = _pageStyles & "#divfor_" & _DtTree.Rows(i).Item("EDN_SLNO") & " " & _l & vbCrLf
                                        End If
                                    Next
                                End If
                                ' At the current level or deeper, this row is finished: _level
                                ' moves to its Level, and the class step and placement branches
                                ' are skipped. A shallower row falls through: it gains " Control"
                                ' in its class, and the shallower branch only folds the stack down
                                ' to its Level, leaving _level unchanged.
                                If _level <= Convert.ToInt32(_DtTree.Rows(i).Item("Level")) And Not IsDBNull(_DtTree.Rows(i).Item("EDC_CONTROLTYPE")) Then
                                    _level = Convert.ToInt32(_DtTree.Rows(i).Item("Level"))
                                    Continue For
                                End If



                            ' The check box is read as for JUMPCHECKBOX but opens no group.
                            ' AddLabelForControl hides the name div and shows the caption inside a
                            ' full-width box.
                            Case "BUTTONCHECKBOX"

                                NewGenControl = New HtmlInputCheckBox


                                NewGenControl.ID = _DtTree.Rows(i).Item("EDN_SLNO")
                                NewGenControl.Attributes.Add("runat", "server")

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If

                                Dim _CbValue() As String = _DtTree.Rows(i).Item("EDC_CONTROLDATA").ToString.Split("|")

                                If _CbValue(0) = "<T>" Then
                                    NewGenControl.Checked = True
                                Else
                                    NewGenControl.Checked = False
                                End If
                            ' A plain check box. AddLabelForControl puts the caption in the name
                            ' div and the box in the value div.
                            Case "NORMALCHECKBOX"

                                NewGenControl = New HtmlInputCheckBox

                                NewGenControl.ID = _DtTree.Rows(i).Item("EDN_SLNO")
                                NewGenControl.Attributes.Add("runat", "server")

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If

                                Dim _CbValue() As String = _DtTree.Rows(i).Item("EDC_CONTROLDATA").ToString.Split("|")

                                If _CbValue(0) = "<T>" Then
                                    NewGenControl.Checked = True
                                Else
                                    NewGenControl.Checked = False
                                End If

                            ' Items come from the "|"-separated data, each used as both text and
                            ' value: "Yes|No|Unknown" gives three items. Empty data gives one
                            ' blank item, and a trailing "|" adds a blank last item. This kind
                            ' sets no Mandatory class, unlike DROPDOWNLISTS.
                            Case "DROPDOWN"


                                NewGenControl = New DropDownList

                                Dim _Datasource As DataTable
                                Dim _newRow As DataRow

                                NewGenControl.id = _DtTree.Rows(i).Item("EDN_SLNO")
                                NewGenControl.DataTextField = "text"
                                NewGenControl.DataValueField = "value"

                                _Datasource = New DataTable
                                _Datasource.Columns.Add("text")
                                _Datasource.Columns.Add("value")
                                Dim _ddlValue() As String = _DtTree.Rows(i).Item("EDC_CONTROLDATA").ToString.Split("|")
                                For Each _str As String In _ddlValue
                                    _newRow = _Datasource.NewRow
                                    _newRow.Item("text") = _str
                                    _newRow.Item("value") = _str
                                    _Datasource.Rows.Add(_newRow)
                                Next

                                ' DataBind fills the items now, so the list is complete before it
                                ' is wrapped.
                                NewGenControl.DataSource = _Datasource
                                NewGenControl.DataBind()

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If

                            ' Builds the same list as DROPDOWN, and also applies the Mandatory
                            ' class from EDC_MANDATORY.
                            Case "DROPDOWNLISTS"


                                NewGenControl = New DropDownList

                                Dim _Datasource As DataTable
                                Dim _newRow As DataRow

                                NewGenControl.id = _DtTree.Rows(i).Item("EDN_SLNO")
                                NewGenControl.DataTextField = "text"
                                NewGenControl.DataValueField = "value"

                                _Datasource = New DataTable
                                _Datasource.Columns.Add("text")
                                _Datasource.Columns.Add("value")
                                Dim _ddlValue() As String = _DtTree.Rows(i).Item("EDC_CONTROLDATA").ToString.Split("|")
                                For Each _str As String In _ddlValue
                                    _newRow = _Datasource.NewRow
                                    _newRow.Item("text") = _str
                                    _newRow.Item("value") = _str
                                    _Datasource.Rows.Add(_newRow)
                                Next

                                NewGenControl.DataSource = _Datasource
                                NewGenControl.DataBind()

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If

                                If _DtTree.Rows(i).Item("EDC_MANDATORY") = "Y" Then
                                    NewGenControl.Attributes.Add("class", "Mandatory")
                                End If

                            ' Data is "free text>item|item": "Other>Yes|No" puts "Other" in the
                            ' text area "TextAreaFor_" plus SLNO, and "Yes" and "No" in the list.
                            ' Without ">" there is no index 1, so the list step throws and the
                            ' page returns False.
                            Case "DROPDOWNFREETEXT"

                                _AltControl = New HtmlTextArea
                                NewGenControl = New DropDownList

                                Dim _Datasource As DataTable
                                Dim _newRow As DataRow

                                NewGenControl.id = _DtTree.Rows(i).Item("EDN_SLNO")

                                _AltControl.id = "TextAreaFor_" & _DtTree.Rows(i).Item("EDN_SLNO")

                                Dim _DdlValue() As String = _DtTree.Rows(i).Item("EDC_CONTROLDATA").ToString.Split(">")

                                _AltControl.Value = _DdlValue(0)


                                NewGenControl.DataTextField = "text"
                                NewGenControl.DataValueField = "value"

                                _Datasource = New DataTable
                                _Datasource.Columns.Add("text")
                                _Datasource.Columns.Add("value")
                                Dim _ListValue() As String = _DdlValue(1).Split("|")
                                For Each _str As String In _ListValue
                                    _newRow = _Datasource.NewRow
                                    _newRow.Item("text") = _str
                                    _newRow.Item("value") = _str
                                    _Datasource.Rows.Add(_newRow)
                                Next

                                NewGenControl.DataSource = _Datasource
                                NewGenControl.DataBind()
                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If

                            ' Same data layout as DROPDOWNFREETEXT, but the free text goes to a
                            ' single-line TextBox "TextBoxFor_" plus SLNO, which
                            ' AddLabelForControl places to the left of the list.
                            Case "TEXTDROPDOWN"

                                _AltControl = New TextBox
                                NewGenControl = New DropDownList

                                Dim _Datasource As DataTable
                                Dim _newRow As DataRow

                                NewGenControl.id = _DtTree.Rows(i).Item("EDN_SLNO")

                                _AltControl.id = "TextBoxFor_" & _DtTree.Rows(i).Item("EDN_SLNO")

                                Dim _DdlValue() As String = _DtTree.Rows(i).Item("EDC_CONTROLDATA").ToString.Split(">")

                                _AltControl.Text = _DdlValue(0)


                                NewGenControl.DataTextField = "text"
                                NewGenControl.DataValueField = "value"

                                _Datasource = New DataTable
                                _Datasource.Columns.Add("text")
                                _Datasource.Columns.Add("value")
                                Dim _ListValue() As String = _DdlValue(1).Split("|")
                                For Each _str As String In _ListValue
                                    _newRow = _Datasource.NewRow
                                    _newRow.Item("text") = _str
                                    _newRow.Item("value") = _str
                                    _Datasource.Rows.Add(_newRow)
                                Next

                                NewGenControl.DataSource = _Datasource
                                NewGenControl.DataBind()
                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If

                                If _DtTree.Rows(i).Item("EDC_MANDATORY") = "Y" Then
                                    NewGenControl.Attributes.Add("class", "Mandatory")
                                End If

                            ' The format string comes from the data when present, else from the
                            ' default "d/m/Y|h:i:s A". The server only writes it into
                            ' data-dateformat.
                            Case "DATETEXTBOX"

                                NewGenControl = New TextBox

                                NewGenControl.ID = _DtTree.Rows(i).Item("EDN_SLNO")

                                NewGenControl.Attributes.Add("class", "DateTextBox")

                                If IsDBNull(_DtTree.Rows(i).Item("EDC_CONTROLDATA")) = False Then
                                    NewGenControl.Attributes.Add("data-dateformat", _DtTree.Rows(i)("EDC_CONTROLDATA"))
                                Else
                                    NewGenControl.Attributes.Add("data-dateformat", "d/m/Y|h:i:s A")
                                End If

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If

                                ' Setting the class again replaces it, so the DateTextBox class is
                                ' repeated here to keep it. The class step later adds " Control".
                                If _DtTree.Rows(i).Item("EDC_MANDATORY") = "Y" Then
                                    NewGenControl.Attributes.Add("class", "DateTextBox Mandatory")
                                End If


                            Case "NUMBERTEXTBOX"

                                NewGenControl = New TextBox

                                NewGenControl.ID = _DtTree.Rows(i).Item("EDN_SLNO")
                                NewGenControl.Attributes.Add("class", "NumberTextBox")
                                ' The inline handler returns whatever numDotOnly returns, and a
                                ' false return from a keypress handler cancels the key.
                                NewGenControl.Attributes.Add("onkeypress", "return numDotOnly(event)")
                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If
                                If IsDBNull(_DtTree.Rows(i).Item("EDC_CONTROLDATA")) = False Then
                                    NewGenControl.text = _DtTree.Rows(i).Item("EDC_CONTROLDATA")
                                End If

                                If _DtTree.Rows(i).Item("EDC_MANDATORY") = "Y" Then
                                    ' Repeats NumberTextBox for the same reason as the date box,
                                    ' since this Add replaces the earlier class.
                                    NewGenControl.Attributes.Add("class", "NumberTextBox Mandatory")
                                End If

                            Case "TEXTBOX"

                                NewGenControl = New TextBox

                                NewGenControl.ID = _DtTree.Rows(i).Item("EDN_SLNO")
                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If
                                If IsDBNull(_DtTree.Rows(i).Item("EDC_CONTROLDATA")) = False Then
                                    NewGenControl.text = _DtTree.Rows(i).Item("EDC_CONTROLDATA")
                                End If

                                If _DtTree.Rows(i).Item("EDC_MANDATORY") = "Y" Then
                                    NewGenControl.Attributes.Add("class", "Mandatory")
                                End If
                            ' Data is "group|flag". The first piece becomes GroupName, so options
                            ' sharing it form one choice, and "<T>" as the second piece checks
                            ' this option, as in "sex|<T>". Data without "|" has no index 1 and
                            ' the page fails. AddLabelForControl has no OPTION Case, so the option
                            ' gets the default caption-left layout.
                            Case "OPTION"


                                NewGenControl = New RadioButton
                                Dim _optionValue() As String = _DtTree.Rows(i).Item("EDC_CONTROLDATA").ToString.Split("|")

                                NewGenControl.ID = _DtTree.Rows(i).Item("EDN_SLNO")
                                NewGenControl.GroupName = _optionValue(0)

                                If _optionValue(1) = "<T>" Then

                                    NewGenControl.Checked = True
                                Else
                                    NewGenControl.Checked = False
                                End If

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If


                            ' The stored data is not read for this kind. AddLabelForControl adds
                            ' the companion check box "chkForTextBox_" plus SLNO and sets the
                            ' area's inline style.
                            Case "CHECKTEXTBOX"

                                NewGenControl = New HtmlTextArea

                                NewGenControl.ID = _DtTree.Rows(i).Item("EDN_SLNO")
                                NewGenControl.Attributes.Add("runat", "server")

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If

                            ' AddLabelForControl lays this kind out as a table: the check box and
                            ' caption in one cell, the area and toolbar in the other.
                            Case "CHECKTEXTBOXSMALL"

                                NewGenControl = New HtmlTextArea

                                NewGenControl.ID = _DtTree.Rows(i).Item("EDN_SLNO")
                                NewGenControl.Attributes.Add("runat", "server")

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If

                            ' Opens a group with no field of its own: the current container is
                            ' saved and a new one started, as for JUMPCHECKBOX.
                            Case "NEWDIV"
                                _stackForGroupDivHierarchy.Push(NewDivcontrol)
                                NewDivcontrol = New HtmlGenericControl("div")

                                Dim divVisible As String = ""
                                Dim NextRowParentSlno As String

                                If i + 1 >= _DtTree.Rows.Count Then
                                    NextRowParentSlno = 0
                                Else
                                    If IsDBNull(_DtTree.Rows(i + 1)("EDN_PARENTSLNO")) Then
                                        NextRowParentSlno = 0
                                    Else
                                        NextRowParentSlno = _DtTree.Rows(i + 1)("EDN_PARENTSLNO").ToString
                                    End If
                                End If


                                ' As for JUMPCHECKBOX: when a child row follows, the div from
                                ' CreateNewDiv becomes the current container, and otherwise it is
                                ' nested inside the fresh one.
                                If _DtTree.Rows(i)("EDN_SLNO").ToString = NextRowParentSlno Then
                                    NewDivcontrol = CreateNewDiv(_DtTree.Rows(i).Item("EDC_DESC"), _DtTree.Rows(i).Item("EDN_SLNO"), divVisible, True)
                                Else
                                    NewDivcontrol.Controls.Add(CreateNewDiv(_DtTree.Rows(i).Item("EDC_DESC"), _DtTree.Rows(i).Item("EDN_SLNO"), divVisible, True))
                                End If


                                'Push Script to Script Editor
                                For Each _l As String In _Styles
                                    ' With no wrapper for this kind, every piece is scoped to the
                                    ' group: serial 7 with "{padding:4px}" gives "#divfor_7
                                    ' {padding:4px}".
                                    If _l.Trim.Length > 0 Then
                                        If _l.Trim.Length > 0 Then
                                            If _l.Trim.Substring(_l.Trim.Length - 1, 1) = "|" Then
                                                _l = _l.Remove(_l.Trim.Length - 1, 1)
                                            End If
                                        End If
                                        _pageStyles = _pageStyles & "#divfor_" & _DtTree.Rows(i).Item("EDN_SLNO") & " " & _l & vbCrLf
                                    End If
                                Next
                                ' At the same or a deeper level the row is finished here. A
                                ' shallower NEWDIV falls through: the Mandatory test below
                                ' applies, the class step skips NEWDIV, and the shallower branch
                                ' only folds the stack down to the row's Level.
                                If _level <= Convert.ToInt32(_DtTree.Rows(i).Item("Level")) And Not IsDBNull(_DtTree.Rows(i).Item("EDC_CONTROLTYPE")) Then
                                    _level = Convert.ToInt32(_DtTree.Rows(i).Item("Level"))
                                    Continue For
                                End If

                                ' Reached only by a shallower NEWDIV. The class goes on the
                                ' current container, which is the group div only when the next row
                                ' is its child.
                                If _DtTree.Rows(i).Item("EDC_MANDATORY") = "Y" Then
                                    NewDivcontrol.Attributes.Add("class", "Mandatory")
                                End If
                            ' Fixed at 75px wide, with its caption from the data.
                            ' AddLabelForControl adds a second button "btn_" plus SLNO in a table
                            ' cell beside it.
                            Case "NEWBUTTON"

                                NewGenControl = New Button

                                NewGenControl.Attributes.Add("runat", "server")
                                NewGenControl.Attributes.Add("style", "width:75px")
                                NewGenControl.ID = _DtTree.Rows(i).Item("EDN_SLNO")

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If
                                If IsDBNull(_DtTree.Rows(i).Item("EDC_CONTROLDATA")) = False Then
                                    NewGenControl.text = _DtTree.Rows(i).Item("EDC_CONTROLDATA")
                                End If

                            ' The label text comes from the data. AddLabelForControl adds an
                            ' encoded caption label "lbl_" plus SLNO in a cell before it.
                            Case "NEWLABEL"

                                NewGenControl = New Label
                                NewGenControl.Attributes.Add("runat", "server")
                                NewGenControl.ID = _DtTree.Rows(i).Item("EDN_SLNO")

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If

                                If IsDBNull(_DtTree.Rows(i).Item("EDC_CONTROLDATA")) = False Then
                                    NewGenControl.text = _DtTree.Rows(i).Item("EDC_CONTROLDATA")
                                End If

                            ' Built exactly like NEWLABEL, and it shares its table layout in
                            ' AddLabelForControl.
                            Case "FULLABEL"

                                NewGenControl = New Label
                                NewGenControl.Attributes.Add("runat", "server")
                                NewGenControl.ID = _DtTree.Rows(i).Item("EDN_SLNO")

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If

                                If IsDBNull(_DtTree.Rows(i).Item("EDC_CONTROLDATA")) = False Then
                                    NewGenControl.text = _DtTree.Rows(i).Item("EDC_CONTROLDATA")
                                End If
                            ' UnorderedList layout renders the items as list entries rather than a
                            ' table. Items come from "|"-separated data, as for DROPDOWN.
                            Case "RADIOBUTTONLIST"

                                NewGenControl = New RadioButtonList
                                NewGenControl.id = _DtTree.Rows(i).Item("EDN_SLNO")
                                NewGenControl.RepeatLayout = RepeatLayout.UnorderedList

                                Dim _Datasource As DataTable
                                Dim _newRow As DataRow

                                _Datasource = New DataTable
                                _Datasource.Columns.Add("text")
                                _Datasource.Columns.Add("value")
                                Dim ddlValue() As String = _DtTree.Rows(i).Item("EDC_CONTROLDATA").ToString.Split("|")
                                For Each _str As String In ddlValue
                                    _newRow = _Datasource.NewRow
                                    _newRow.Item("text") = _str
                                    _newRow.Item("value") = _str
                                    _Datasource.Rows.Add(_newRow)
                                Next
                                NewGenControl.DataSource = _Datasource
                                NewGenControl.DataTextField = "text"
                                NewGenControl.DataValueField = "value"
                                NewGenControl.DataBind()

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If

                            ' Same item building and list layout as RADIOBUTTONLIST, with check
                            ' boxes.
                            Case "CHECKBOXLIST"

                                NewGenControl = New CheckBoxList
                                NewGenControl.id = _DtTree.Rows(i).Item("EDN_SLNO")
                                NewGenControl.RepeatLayout = RepeatLayout.UnorderedList

                                Dim _Datasource As DataTable
                                Dim _newRow As DataRow

                                _Datasource = New DataTable
                                _Datasource.Columns.Add("text")
                                _Datasource.Columns.Add("value")
                                Dim ddlValue() As String = _DtTree.Rows(i).Item("EDC_CONTROLDATA").ToString.Split("|")
                                For Each _str As String In ddlValue
                                    _newRow = _Datasource.NewRow
                                    _newRow.Item("text") = _str
                                    _newRow.Item("value") = _str
                                    _Datasource.Rows.Add(_newRow)
                                Next
                                NewGenControl.DataSource = _Datasource
                                NewGenControl.DataTextField = "text"
                                NewGenControl.DataValueField = "value"
                                NewGenControl.DataBind()

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If
                            ' An empty div. The class step gives it "SeperatorDiv Control", and
                            ' the style rules can shape it.
                            Case "SEPERATOR"

                                NewGenControl = New HtmlGenericControl("div")
                                NewGenControl.id = _DtTree.Rows(i).Item("EDN_SLNO")
                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If
                            Case "OBJECT"

                                NewGenControl = New HtmlGenericControl("div")
                                NewGenControl.id = _DtTree.Rows(i).Item("EDN_SLNO")
                                ' The stored data is written as the div's inner HTML, so it
                                ' renders as markup, not as text.
                                If IsDBNull(_DtTree.Rows(i).Item("EDC_CONTROLDATA")) = False Then
                                    NewGenControl.InnerHtml = _DtTree.Rows(i).Item("EDC_CONTROLDATA").ToString
                                End If

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If

                            Case "PAGE"

                                NewGenControl = New HtmlGenericControl("div")
                                NewGenControl.id = _DtTree.Rows(i).Item("EDN_SLNO")


                                If IsDBNull(_DtTree.Rows(i).Item("EDC_CONTROLDATA")) = False Then
                                    NewGenControl.InnerHtml = _DtTree.Rows(i).Item("EDC_CONTROLDATA").ToString
                                End If
                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If
                            ' The src is the base path from hdnhttppath followed directly by the
                            ' data, with no separator added. Base "files/" and data "body.png"
                            ' give "files/body.png", so one of the two must supply the "/".
                            Case "IMAGE"

                                Dim imgPath As String = ""
                                imgPath = hdnhttppath.Value
                                imgPath = imgPath & _DtTree.Rows(i).Item("EDC_CONTROLDATA")
                                NewGenControl = New HtmlGenericControl("img")
                                NewGenControl.id = _DtTree.Rows(i).Item("EDN_SLNO")
                                NewGenControl.Attributes.Add("src", imgPath)

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If
                            Case "PRIORFORMCONTROL"

                                ' EDC_CONTROLDATA names a serial number in the parent form's tree.
                                ' The filter reads EDN_SLNO='45' for data "45", and FirstOrDefault
                                ' gives Nothing when no row matches.
                                Dim priorControls As DataRow
                                ' A form without a prior form has an empty tree with no columns to select from.
                                If _dtPriorTree.Columns.Contains("EDN_SLNO") Then priorControls = _dtPriorTree.Select("EDN_SLNO='" & _DtTree.Rows(i).Item("EDC_CONTROLDATA") & "'").FirstOrDefault

                                NewGenControl = New HtmlGenericControl("div")
                                NewGenControl.id = _DtTree.Rows(i).Item("EDN_SLNO")

                                If IsDBNull(_DtTree.Rows(i).Item("EDC_CONTROLDATA")) = False Then
                                    ' No match, or no parent tree, leaves the div empty. Null data
                                    ' also leaves it empty.
                                    If IsNothing(priorControls) Then
                                        NewGenControl.InnerHtml = ""
                                    Else
                                        ' Both values are HTML-encoded, while the bold captions
                                        ' and line breaks around them are markup.
                                        NewGenControl.InnerHtml = "<b>Prior Form : </b>  " & HttpUtility.HtmlEncode(priorControls.Item("EDC_REPKEY")) & " <br/><br/> <b>Object Caption :</b> " & HttpUtility.HtmlEncode(priorControls.Item("EDC_DESC"))
                                    End If
                                End If

                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If
                            ' Same src rule as IMAGE. The class step sets ImgEditor, and
                            ' AddLabelForControl wraps the image in a relatively positioned div.
                            Case "IMAGEEDITOR"

                                Dim imgPath As String = ""
                                imgPath = hdnhttppath.Value
                                imgPath = imgPath & _DtTree.Rows(i).Item("EDC_CONTROLDATA")
                                NewGenControl = New HtmlGenericControl("img")
                                NewGenControl.id = _DtTree.Rows(i).Item("EDN_SLNO")
                                NewGenControl.Attributes.Add("src", imgPath)
                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If
                            ' Same as IMAGEEDITOR apart from the ImgPaint class set in the class
                            ' step.
                            Case "IMAGEDRAW"

                                Dim imgDrawPath As String = ""
                                imgDrawPath = hdnhttppath.Value
                                imgDrawPath = imgDrawPath & _DtTree.Rows(i).Item("EDC_CONTROLDATA")
                                NewGenControl = New HtmlGenericControl("img")
                                NewGenControl.id = _DtTree.Rows(i).Item("EDN_SLNO")
                                NewGenControl.Attributes.Add("src", imgDrawPath)
                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If
                            ' An HTML label whose inner HTML comes from the data, shown as markup.
                            Case "LABEL"

                                NewGenControl = New HtmlGenericControl("label")
                                NewGenControl.id = _DtTree.Rows(i).Item("EDN_SLNO")


                                If IsDBNull(_DtTree.Rows(i).Item("EDC_CONTROLDATA")) = False Then
                                    NewGenControl.InnerHtml = _DtTree.Rows(i).Item("EDC_CONTROLDATA").ToString
                                End If
                                If IsDBNull(_DtTree.Rows(i).Item("EDN_PARENTSLNO")) = False Then
                                    NewGenControl.Attributes.Add("data-parentid", _DtTree.Rows(i).Item("EDN_PARENTSLNO"))
                                End If


                        End Select
                        'AddToScriptPush
                        If Not (_DtTree.Rows(i).Item("EDC_CONTROLTYPE").ToString = "NEWDIV" Or _DtTree.Rows(i).Item("EDC_CONTROLTYPE").ToString = "JUMPCHECKBOX") Then
                            ' Kinds other than NEWDIV and JUMPCHECKBOX, which wrote their rules
                            ' above, get each piece scoped to the wrapper. Serial 12 with
                            ' "{width:300px}|.Control{color:blue}" gives "#divLabel12
                            ' {width:300px}" and "#divLabel12 .Control{color:blue}". Because a
                            ' space follows the id, a piece that starts with a selector targets
                            ' elements inside the wrapper.
                            For Each _l As String In _Styles
                                If _l.Trim.Length > 0 Then
                                    If _l.Trim.Length > 0 Then
                                        If _l.Trim.Substring(_l.Trim.Length - 1, 1) = "|" Then
                                            _l = _l.Remove(_l.Trim.Length - 1, 1)
                                        End If
                                    End If
                                    ' Each listed kind that reaches here has set its id to
                                    ' EDN_SLNO, so the selector matches the wrapper id built by
                                    ' AddLabelForControl.
                                    _pageStyles = _pageStyles & "#divLabel" & NewGenControl.id & " " & _l & vbCrLf
                                End If
                            Next
                        End If

                        ' These kinds get a fixed class that replaces any class set in the Select,
                        ' including Mandatory.
                        If _DtTree.Rows(i).Item("EDC_CONTROLTYPE") = "SEPERATOR" Then
                            NewGenControl.Attributes.Add("class", "SeperatorDiv Control")
                        ElseIf _DtTree.Rows(i).Item("EDC_CONTROLTYPE") = "PRIORFORMCONTROL" Then
                            NewGenControl.Attributes.Add("class", "PriorFormControl")
                        ElseIf _DtTree.Rows(i).Item("EDC_CONTROLTYPE") = "OBJECT" Then
                            NewGenControl.Attributes.Add("class", "PreDefObjDiv Control")
                        ElseIf _DtTree.Rows(i).Item("EDC_CONTROLTYPE") = "PAGE" Then
                            NewGenControl.Attributes.Add("class", "PageDiv Control")
                        ElseIf _DtTree.Rows(i).Item("EDC_CONTROLTYPE") = "IMAGE" Then
                            NewGenControl.Attributes.Add("class", "Image Control")
                        ElseIf _DtTree.Rows(i).Item("EDC_CONTROLTYPE") = "IMAGEEDITOR" Then
                            NewGenControl.Attributes.Add("class", "ImgEditor Control")
                        ElseIf _DtTree.Rows(i).Item("EDC_CONTROLTYPE") = "IMAGEDRAW" Then
                            NewGenControl.Attributes.Add("class", "ImgPaint Control")
                        ElseIf _DtTree.Rows(i).Item("EDC_CONTROLTYPE") = "CHECKBOXLIST" Then
                            NewGenControl.Attributes.Add("class", "Control CheckBoxList")
                        ElseIf _DtTree.Rows(i).Item("EDC_CONTROLTYPE") = "RADIOBUTTONLIST" Then
                            NewGenControl.Attributes.Add("class", "Control RadioButtonList")
                        ElseIf _DtTree.Rows(i).Item("EDC_CONTROLTYPE") <> "NEWDIV" Then

                            ' The other kinds, apart from NEWDIV, keep their earlier class and
                            ' gain " Control": "Mandatory" becomes "Mandatory Control", and no
                            ' class becomes "Control" once Trim removes the leading space.
                            NewGenControl.Attributes.Add("class", Trim(NewGenControl.Attributes("class") & " Control"))
                        End If


                        ' Same level: the wrapper joins the current container.
                        If _level = Convert.ToInt32(_DtTree.Rows(i).Item("Level")) Then
                            NewDivcontrol.Controls.Add(AddLabelForControl(_DtTree.Rows(i).Item("EDC_DESC"), NewGenControl, _DtTree.Rows(i).Item("EDC_CONTROLTYPE"), _AltControl))
                            _level = Convert.ToInt32(_DtTree.Rows(i).Item("Level"))

                        ElseIf _level < Convert.ToInt32(_DtTree.Rows(i).Item("Level")) And IsDBNull(_DtTree.Rows(i - 1).Item("EDC_CONTROLTYPE")) Then
                            ' Deeper, after a row with no control type: no group is opened, and
                            ' the wrapper joins the current container.
                            NewDivcontrol.Controls.Add(AddLabelForControl(_DtTree.Rows(i).Item("EDC_DESC"), NewGenControl, _DtTree.Rows(i).Item("EDC_CONTROLTYPE"), _AltControl))
                            _level = Convert.ToInt32(_DtTree.Rows(i).Item("Level"))
                        ElseIf _level < Convert.ToInt32(_DtTree.Rows(i).Item("Level")) And Not IsDBNull(_DtTree.Rows(i - 1).Item("EDC_CONTROLTYPE")) Then
                            Dim divVisible As String = ""

                            ' Deeper, after an ordinary control, that control becomes a group
                            ' header. A Clear div is added, the current container is saved, and a
                            ' new container is made for the previous row. After NEWDIV or
                            ' JUMPCHECKBOX the group is already open, so the wrapper goes straight
                            ' into it.
                            If Not (_DtTree.Rows(i - 1)("EDC_CONTROLTYPE").ToString.Trim = "NEWDIV" Or _DtTree.Rows(i - 1)("EDC_CONTROLTYPE").ToString.Trim = "JUMPCHECKBOX") Then
                                'Create a new div
                                Dim _Dv As New HtmlGenericControl("div")
                                _Dv.Attributes.Add("class", "Clear")
                                NewDivcontrol.Controls.Add(_Dv)

                                _stackForGroupDivHierarchy.Push(NewDivcontrol)
                                ' CreateNewDiv gets the previous row's caption and serial number
                                ' with False, so the group takes its identity from the header
                                ' control, not from this row.
                                NewDivcontrol = CreateNewDiv(_DtTree.Rows(i - 1).Item("EDC_DESC"), _DtTree.Rows(i - 1).Item("EDN_SLNO"), divVisible, False)
                            End If

                            NewDivcontrol.Controls.Add(AddLabelForControl(_DtTree.Rows(i).Item("EDC_DESC"), NewGenControl, _DtTree.Rows(i).Item("EDC_CONTROLTYPE"), _AltControl))

                            _level = Convert.ToInt32(_DtTree.Rows(i).Item("Level"))
                        ElseIf _level > Convert.ToInt32(_DtTree.Rows(i).Item("Level")) And Not IsDBNull(_DtTree.Rows(i).Item("EDC_CONTROLTYPE")) Then
                            ' Shallower: the current container is pushed so the fold below can
                            ' nest it into its parent. For NEWDIV and JUMPCHECKBOX, their Case
                            ' already pushed the previous container and kept the new one current.
                            If _DtTree.Rows(i)("EDC_CONTROLTYPE") <> "NEWDIV" And _DtTree.Rows(i)("EDC_CONTROLTYPE") <> "JUMPCHECKBOX" Then
                                _stackForGroupDivHierarchy.Push(NewDivcontrol)
                            End If
                            Dim _requiredDiv, _tempDiv As New HtmlGenericControl
                            Dim Depth = _stackForGroupDivHierarchy.Count

                            ' Folds until the stack depth equals the row's Level, each pass
                            ' nesting the top container into the one below. With depth 3 and Level
                            ' 1, C goes into B (depth 2), then B into A (depth 1). With Level 0
                            ' the second Pop meets an empty stack, and the page returns False.
                            While Depth > Convert.ToInt32(_DtTree.Rows(i).Item("Level"))

                                _requiredDiv = _stackForGroupDivHierarchy.Pop
                                _tempDiv = _stackForGroupDivHierarchy.Pop
                                _tempDiv.Controls.Add(_requiredDiv)
                                _stackForGroupDivHierarchy.Push(_tempDiv)
                                Depth = _stackForGroupDivHierarchy.Count
                            End While
                            If _DtTree.Rows(i)("EDC_CONTROLTYPE") <> "NEWDIV" And _DtTree.Rows(i)("EDC_CONTROLTYPE") <> "JUMPCHECKBOX" Then
                                ' The container now on top, at the row's depth, takes the wrapper
                                ' and becomes current, and _level drops to the row's Level. NEWDIV
                                ' and JUMPCHECKBOX skip this, so _level keeps its higher value.
                                _requiredDiv = _stackForGroupDivHierarchy.Pop
                                _requiredDiv.Controls.Add(AddLabelForControl(_DtTree.Rows(i).Item("EDC_DESC"), NewGenControl, _DtTree.Rows(i).Item("EDC_CONTROLTYPE"), _AltControl))
                                NewDivcontrol = _requiredDiv
                                _level = Convert.ToInt32(_DtTree.Rows(i).Item("Level"))
                            End If
                        End If
                    End If
                Next

                'Run Script

                If _ControlScript.Trim.Length > 0 Then
                    ' Runs only when some row had script text and the box is ticked. The whole
                    ' joined text goes to RunScript in one call.
                    If chkRunscript.Checked = True Then
                        _genFun.RunScript(Me, _ControlScript, False)
                    End If
                End If

                ' The last open container is pushed so the final fold includes it.
                _stackForGroupDivHierarchy.Push(NewDivcontrol)

                Dim _parentDiv, _childDiv As New HtmlGenericControl

                ' Folds the whole stack into one tree: each pass nests the top container into the
                ' one beneath, so push order becomes nesting order and the bottom container
                ' becomes the root.
                While _stackForGroupDivHierarchy.Count > 1
                    _childDiv = _stackForGroupDivHierarchy.Pop
                    _parentDiv = _stackForGroupDivHierarchy.Pop()
                    _parentDiv.Controls.Add(_childDiv)
                    _stackForGroupDivHierarchy.Push(_parentDiv)
                End While


                ' The single remaining container holds every wrapper and group. It is the only
                ' thing added to the placeholder.
                plsHolderControlDesign.Controls.Add(_stackForGroupDivHierarchy.Pop)

                ' The collected CSS replaces stlCustom's contents in one assignment, so rules from
                ' a previously shown page type are dropped.
                stlCustom.InnerHtml = _pageStyles


                ' True is returned only once the tree and the styles are both in place.
                Return True

            Else
                ' The placeholder was already cleared above, so a Nothing tree leaves the preview
                ' empty.
                Return False
            End If

        Catch ex As Exception
            ' Any exception, such as malformed data or an unknown control type, is logged with the
            ' request URL and becomes False. Nothing built so far reaches the placeholder.
            _genFun.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try


    End Function

#End Region

End Class
