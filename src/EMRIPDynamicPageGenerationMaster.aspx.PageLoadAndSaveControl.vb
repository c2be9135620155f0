' Code-behind for the dynamic page designer, covering first load, choosing a master page, and
' adding or editing one control on it. The designer's state lives in hidden fields between
' postbacks. hdnPageType holds the page being edited. hdnEdnSlno holds the control being edited:
' empty means add, a value means update. Page_Load rebuilds the page from hdnPageType on every
' request. The repeater command sets that page type, and btnAddControl_Click writes the control
' through the business layer and then rebuilds the page preview. User feedback goes out as client
' script through _genFun.RunScript.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core

Partial Class EMR_EMRIPDynamicPageGenerationMaster
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Returns True unconditionally, so btnAddControl_Click always takes its save path; the 'Unable
    ''' To Validate' branch there runs only if this returns False.
    ''' </summary>
    Private Function AddPageValidate() As Boolean
        AddPageValidate = True
    End Function

    ''' <summary>
    ''' An empty message clears and hides the message div. Any other text is shown, and it fades out
    ''' after 4 seconds unless bAutoHide is False.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        Dim sScript As String

        If sMessage = "" Then
            sScript = "$('#divMessage').html('').hide();"
        Else
            ' sMessage is placed inside a single-quoted script string as given, so the caller
            ' supplies text that is already fit for that context.
            sScript = "$('#divMessage').html('" & sMessage & "');$('#divMessage').show();"

            If bAutoHide Then
                sScript &= "$('#divMessage').delay(4000).fadeOut('slow');"
            End If
        End If

        ' The key joins the current second with the next Rnd value so that several blocks
        ' registered in one request get distinct keys and are all emitted, not collapsed into one.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), _
             (DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(500)), sScript, True)
    End Sub

    ''' <summary>
    ''' Returns True when the web menu already has a page of this name for the given OP/IP setting,
    ''' and shows an error in that case.
    ''' </summary>
    Private Function CheckIfNameForPageExistInWebMenu(PageName As String, OPIP As String) As Boolean
        Dim EMRIPDynamicPageGenerationMasterBLL As New EMRIPDynamicPageGenerationMasterBLL()
        Dim result As String = ""
        result = EMRIPDynamicPageGenerationMasterBLL.CheckIfNameForPageExistInWebMenu(PageName, OPIP)
        ' Only a Nothing result means the name is free. Any string the business layer returns,
        ' including an empty one, is treated as an existing page.
        If Not IsNothing(result) Then
            ' The name is HTML-encoded and then JavaScript-string-encoded, because it ends up
            ' inside a quoted script argument that is rendered as markup.
            _genFun.RunScript(Me, "ShowError('Error','Page name " & HttpUtility.JavaScriptStringEncode(HttpUtility.HtmlEncode(PageName)) & " already exists')")
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Fills rptrLinkControlListing with the page type's controls that can take linked data, each
    ''' with a readable type label.
    ''' </summary>
    Private Sub GetAllControlsForDataLinking(PageType As String)
        Try


            Dim LinkableControlTypes As String() = {"TEXTAREA", "TEXTAREASMALL", "DBLTEXTAREA", "TEXTDROPDOWN", "TEXTBOX", "CHECKTEXTBOX", "CHECKTEXTBOXSMALL"}
            Dim EMRIPDynamicPageGenerationMasterBLL As New EMRIPDynamicPageGenerationMasterBLL()
            Dim dtAllControls As DataTable = EMRIPDynamicPageGenerationMasterBLL.GenerateTreeForType(PageType)
            ' Only free-text style controls can be listed for data linking. CopyToDataTable throws
            ' on an empty result, so a page with none of these types binds an empty copy of the
            ' table instead.
            Dim oFiltered = From r As DataRow In dtAllControls.AsEnumerable() Where LinkableControlTypes.Contains(r("EDC_CONTROLTYPE").ToString) Select r
            Dim dtFiltered As DataTable = If(oFiltered.Any(), oFiltered.CopyToDataTable(), dtAllControls.Clone())
            ' TypeDesc is added after the copy, so the source table from GenerateTreeForType is
            ' not changed. Every filtered row matches one of the Case values below, because the
            ' filter list and the cases name the same seven types.
            dtFiltered.Columns.Add("TypeDesc")
            For Each row As DataRow In dtFiltered.Rows
                Select Case row("EDC_CONTROLTYPE")
                    Case "TEXTAREA"
                        row("TypeDesc") = "FREE TEXT"
                    Case "TEXTAREASMALL"
                        row("TypeDesc") = "FREE TEXT SMALL"
                    Case "DBLTEXTAREA"
                        row("TypeDesc") = "DOUBLE FREE TEXT"
                    Case "TEXTDROPDOWN"
                        row("TypeDesc") = "TEXT,OPTION LIST"
                    Case "TEXTBOX"
                        row("TypeDesc") = "TEXT"
                    Case "CHECKTEXTBOX"
                        row("TypeDesc") = "CHECK TEXT BOX"
                    Case "CHECKTEXTBOXSMALL"
                        row("TypeDesc") = "CHECK TEXT BOX SMALL"
                End Select
            Next
            rptrLinkControlListing.DataSource = dtFiltered
            rptrLinkControlListing.DataBind()
        Catch ex As Exception
            ' Failures are only logged; the repeater keeps whatever it was last bound to, and the
            ' user sees no message.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The session check runs before any state is set up, on first load and on every postback.
        _genFun.CheckSession()

        If Not IsPostBack Then
            ' The defaults below are applied only on the first request; on postbacks the controls
            ' and hidden fields keep their posted values.
            LoadSubmenuForModule("CR", "PM")
            hidSubMenu.Value = SelSubMenu.Value
            rdoOpList.Checked = True
            LoadAllMasterPageList()
            initializeContentRptr()
            imgBtnCallControlAdd.Visible = False
            rdoOp.Checked = True
            rdoNewGroup.Checked = True


            ' New pages start as OP ("O"). The repeater command later overwrites this with the
            ' chosen page's data-ipop value.
            hdnPageForIPOP.Value = "O"


            Dim oAppSettings As New AppsettingsBLL()
            Dim sResult As String = oAppSettings.GetDocumentFileTypes()
            ' The file-type list is stored upper-cased and only when non-blank; otherwise
            ' ViewState has no "sFileTypes" entry.
            If sResult.Trim <> "" Then
                ViewState("sFileTypes") = sResult.ToUpper()
            End If


            Dim _SettingsBLL As New SettingsBLL()
            Dim _HospitalSettingsDto As HospitalSettingsDto = _SettingsBLL.GetHospitalSettings

            ' The trailing slash lets client script append a file name straight onto the image
            ' path.
            hdnhttppath.Value = _HospitalSettingsDto.WebImagePath + "/"
        End If

        'Loads selected 
        CreatePageFor(hdnPageType.Value)


        ' The create-control panel is hidden on every request, and the client initialisation
        ' scripts run again so the rebuilt markup gets its date pickers, accordion and sortable
        ' lists.
        div_CreateControl.Visible = False
        _genFun.RunScript(Me, "SetDatePicker();")
        _genFun.RunScript(Me, "CallDefaultAction();")
        _genFun.RunScript(Me, "setAccordion();")
        _genFun.RunScript(Me, "SortOrderList();")
    End Sub

    ''' <summary>
    ''' Loads an existing master page for editing. The clicked control carries the page's type,
    ''' label and IP/OP flag in data attributes, and these are copied into the hidden fields that
    ''' later requests read.
    ''' </summary>
    Protected Sub rptrShowAllMasterPageList_ItemCommand(source As Object, e As RepeaterCommandEventArgs) Handles rptrShowAllMasterPageList.ItemCommand
        hdnPageType.Value = e.CommandSource.Attributes("data-pagetype").ToString()
        txtPageLabel.Value = e.CommandSource.Attributes("data-pagelabel").ToString()
        txtpagename.Value = e.CommandSource.Attributes("data-pagelabel").ToString()

        hdnPageForIPOP.Value = e.CommandSource.Attributes("data-ipop").ToString()

        ' With the label and the IP/OP/Other and grouping choices locked, a page already chosen
        ' cannot be renamed or reclassified while controls are being added.
        txtPageLabel.Disabled = True
        GeneratePageForType(e.CommandSource.Attributes("data-pagetype").ToString())
        imgBtnCallControlAdd.Visible = True

        rdoIp.Enabled = False
        rdoOp.Enabled = False
        rdoOther.Enabled = False

        rdoSetToSub.Disabled = True
        rdoNewGroup.Disabled = True

        ' The menu list depends on hdnPageForIPOP, so that field must be set before LoadAllWebMenu
        ' runs.
        initializeContentRptr()
        LoadAllWebMenu(hdnPageForIPOP.Value)
        LoadPageListBasedOnParentForm(hdnPageType.Value)

        _genFun.RunScript(Me, "$('#div_prevList').hide();")
    End Sub

    ''' <summary>
    ''' Builds a DTO from the designer fields. It inserts a new control when hdnEdnSlno is empty and
    ''' otherwise updates the control it names, then rebuilds the preview through CreatePageFor.
    ''' </summary>
    Protected Sub btnAddControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddControl.Click

        Try
            If txtControlLabel.Value.Trim.Length = 0 Then
                _genFun.RunScript(Me, "ShowError('Warning','Enter page caption')")
                txtControlLabel.Focus()
                Exit Sub
            End If

            If AddPageValidate() Then
                Dim dto As New EMRIPDynamicPageGenerationMasterDto()
                Dim EMRIPDynamicPageGenerationMasterBLL As New EMRIPDynamicPageGenerationMasterBLL()

                ' A blank focus marker defaults to "L" before the DTO is filled.
                If hidFocusControl.Value = "" Then
                    hidFocusControl.Value = "L"
                End If

                dto.EdnSlno = hdnEdnSlno.Value
                ' Single quotes are doubled in the caption only, ready for a SQL string literal;
                ' the other text fields are passed unchanged.
                dto.EdcDesc = txtControlLabel.Value.Replace("'", "''")
                dto.EdnParentTSlno = hdnParentID.Value.Trim()
                dto.EdnType = hdnPageType.Value.Trim()
                dto.EdcRepKey = txtPageLabel.Value.Trim()
                dto.UserCode = Session("UserCode")
                dto.EmcPageSetType = hdnPageForIPOP.Value
                dto.EdnTemplateSlno = hdnTemplateId.Value
                dto.SelId = hdnCurObjectId.Value
                dto.InsertAction = hdnInsertAction.Value
                dto.EdnParentForm = hdnParentForm.Value

                ' A style is stored only when the custom-style box is ticked and the style text is
                ' non-blank; both other cases store an empty string.
                If chkcustomstyle.Checked = False Then
                    dto.EdcControlStyle = ""
                Else
                    If chkcustomstyle.Checked = True And txtstyle.Value.Trim.Length = 0 Then
                        dto.EdcControlStyle = ""
                    Else
                        dto.EdcControlStyle = txtstyle.Value
                    End If
                End If

                ' This maps the option chosen in the UI to the stored control type and packs its
                ' default data. Only some branches set EdcMandatory, and an option not listed here
                ' leaves EdcControlType unset.
                Select Case OptControlType.Value

                    Case "txtbox"
                        dto.EdcControlType = "TEXTBOX"
                        dto.EdcControlData = txtDefaultText.Value
                        dto.EdcMandatory = IIf(chkMandatory.Checked = True, "Y", "")
                    Case "dttxtbox"
                        dto.EdcControlType = "DATETEXTBOX"
                        dto.EdcControlData = selDefaultDateFormat.Value
                        dto.EdcMandatory = IIf(chkMandatory.Checked = True, "Y", "")
                    Case "numtxtbox"
                        dto.EdcControlType = "NUMBERTEXTBOX"
                        dto.EdcControlData = txtDefaultText.Value
                        dto.EdcMandatory = IIf(chkMandatory.Checked = True, "Y", "")
                    Case "freetextbox"
                        dto.EdcControlType = "TEXTAREA"
                        dto.EdcControlData = txtDefaultText.Value
                        dto.EdcMandatory = IIf(chkMandatory.Checked = True, "Y", "")
                    Case "freetxtboxsmall"
                        dto.EdcControlType = "TEXTAREASMALL"
                        dto.EdcControlData = txtDefaultText.Value
                        dto.EdcMandatory = IIf(chkMandatory.Checked = True, "Y", "")
                    Case "ddlist"
                        dto.EdcControlType = "DROPDOWN"
                        dto.EdcControlData = txtDefaultText.Value
                    Case "drpdwn"
                        dto.EdcControlType = "DROPDOWNLISTS"
                        dto.EdcControlData = txtDefaultText.Value
                        dto.EdcMandatory = IIf(chkMandatory.Checked = True, "Y", "")
                    ' The free text comes first and the list text second, joined by ">". For
                    ' example, alt "Other" and default "Yes,No" give "Other>Yes,No". TEXTDROPDOWN
                    ' below uses the opposite order.
                    Case "ddlistfreetext"
                        dto.EdcControlType = "DROPDOWNFREETEXT"
                        dto.EdcControlData = txtAltDefaultText.Value
                        dto.EdcControlData = dto.EdcControlData & ">" & txtDefaultText.Value
                    Case "txtddlist"
                        dto.EdcControlType = "TEXTDROPDOWN"
                        dto.EdcControlData = txtDefaultText.Value
                        ' For a default of "Yes,No" and an alt of "Other", this gives
                        ' "Yes,No>Other".
                        dto.EdcControlData = dto.EdcControlData & ">" & txtAltDefaultText.Value
                        dto.EdcMandatory = IIf(chkMandatory.Checked = True, "Y", "")
                    Case "checkbox"
                        dto.EdcControlType = "NORMALCHECKBOX"
                        If OptDefaultValue.Value = "T" Then
                            dto.EdcControlData = "<T>"
                        Else
                            dto.EdcControlData = "<F>"
                        End If
                    Case "btnCheckBox"
                        dto.EdcControlType = "BUTTONCHECKBOX"
                        If OptDefaultValue.Value = "T" Then
                            dto.EdcControlData = "<T>"
                        Else
                            dto.EdcControlData = "<F>"
                        End If
                    ' The stored value is the option text followed by the default state. For
                    ' example, "Male" with default T is stored as "Male|<T>".
                    Case "option"
                        dto.EdcControlType = "OPTION"
                        dto.EdcControlData = txtDefaultText.Value
                        If OptDefaultValue.Value = "T" Then
                            dto.EdcControlData = dto.EdcControlData & "|<T>"
                        Else
                            dto.EdcControlData = dto.EdcControlData & "|<F>"
                        End If
                    Case "subbox"
                        dto.EdcControlType = "JUMPCHECKBOX"
                        If OptDefaultValue.Value = "T" Then
                            dto.EdcControlData = "<T>"
                        Else
                            dto.EdcControlData = "<F>"
                        End If

                        ' A jump checkbox stores its default state and its display mode together.
                        ' For example, "<T>|<EX>" when both boxes are ticked, or "<F>|<CO>" when
                        ' neither is.
                        If chkDispSntnse.Checked = True Then
                            dto.EdcControlData = dto.EdcControlData & "|<EX>"
                        Else
                            dto.EdcControlData = dto.EdcControlData & "|<CO>"
                        End If

                    Case "newdiv"
                        dto.EdcControlType = "NEWDIV"
                        If chkDispSntnse.Checked = True Then
                            dto.EdcControlData = "<EX>"
                        Else
                            dto.EdcControlData = "<CO>"
                        End If
                        dto.EdcMandatory = ""

                    Case "CheckTextBox"
                        dto.EdcControlType = "CHECKTEXTBOX"
                        dto.EdcControlData = txtDefaultText.Value

                    Case "checktextboxsmall"
                        dto.EdcControlType = "CHECKTEXTBOXSMALL"
                        dto.EdcControlData = txtDefaultText.Value

                    Case "dblfreetextbox"
                        dto.EdcControlType = "DBLTEXTAREA"
                        dto.EdcControlData = txtDefaultText.Value
                        dto.EdcControlData = dto.EdcControlData & ">" & txtAltDefaultText.Value
                    Case "btnNewButton"
                        dto.EdcControlType = "NEWBUTTON"
                        dto.EdcControlData = txtDefaultText.Value

                    Case "lblNewLabel"
                        dto.EdcControlType = "NEWLABEL"
                        dto.EdcControlData = txtDefaultText.Value
                    Case "lblFullLabel"
                        dto.EdcControlType = "FULLABEL"
                        dto.EdcControlData = txtDefaultText.Value
                    Case "radbtnlist"
                        dto.EdcControlType = "RADIOBUTTONLIST"
                        dto.EdcControlData = txtDefaultText.Value
                    Case "chkboxlist"
                        dto.EdcControlType = "CHECKBOXLIST"
                        dto.EdcControlData = txtDefaultText.Value
                    Case "seperator"
                        dto.EdcControlType = "SEPERATOR"
                        dto.EdcControlData = ""
                    Case "predefinedobject"
                        dto.EdcControlType = "OBJECT"
                        dto.EdcControlData = txtoutputdata.Value
                    Case "webpage"
                        dto.EdcControlType = "PAGE"
                        dto.EdcControlData = txtoutputdata.Value
                    Case "image"
                        dto.EdcControlType = "IMAGE"
                        dto.EdcControlData = txtoutputdata.Value
                    Case "imageeditor"
                        dto.EdcControlType = "IMAGEEDITOR"
                        dto.EdcControlData = txtoutputdata.Value

                    Case "imagedraw"
                        dto.EdcControlType = "IMAGEDRAW"
                        dto.EdcControlData = txtoutputdata.Value

                    Case "priorformcontrol"
                        dto.EdcControlType = "PRIORFORMCONTROL"
                        dto.EdcControlData = SelFormControl.Value

                    Case "label"
                        dto.EdcControlType = "LABEL"
                        dto.EdcControlData = txtDefaultText.Value

                End Select

                ' An empty serial means no control is being edited, so the DTO is inserted as a
                ' new control.
                If String.IsNullOrEmpty(dto.EdnSlno) Then
                    If EMRIPDynamicPageGenerationMasterBLL.AddControl(dto) = True Then
                        _genFun.RunScript(Me, "ShowError('Info','Control added')")
                        btSave.Visible = True

                        txtControlLabel.Value = ""
                        txtDefaultText.Value = ""
                        txtAltDefaultText.Value = ""
                        txtstyle.Value = ""
                        ' After a save, both option lists reset to their second entry rather than
                        ' the first.
                        OptControlType.SelectedIndex = 1
                        OptDefaultValue.SelectedIndex = 1

                        CreatePageFor(hdnPageType.Value)

                        ' The serial is cleared after the rebuild so the next click adds a new
                        ' control instead of updating this one.
                        hdnEdnSlno.Value = ""


                    Else
                        btSave.Visible = False
                    End If
                Else

                    ' 'Or' evaluates both sides, so the saved-data query runs even for jump
                    ' checkboxes. A control with no saved data can be updated freely, and a jump
                    ' checkbox goes down this path even when it has data.
                    If EMRIPDynamicPageGenerationMasterBLL.ChkIfControlHasSavedData(dto.EdnType, dto.EdnSlno) = False Or dto.EdcControlType = "JUMPCHECKBOX" Then
                        ' An edit may not turn an existing control of another type into a jump
                        ' checkbox. Rows(0) requires GetControlType to return a row; if it returns
                        ' none, the exception falls to the catch below.
                        If dto.EdcControlType = "JUMPCHECKBOX" AndAlso Not dto.EdcControlType = EMRIPDynamicPageGenerationMasterBLL.GetControlType(dto).Rows(0)("ControlType") Then
                            _genFun.RunScript(Me, "ShowError('Warning','Illegal modification')")
                            btnAddChild.Visible = False
                            Return
                        End If
                        If EMRIPDynamicPageGenerationMasterBLL.UpdateControl(dto) = True Then
                            _genFun.RunScript(Me, "ShowError('Info','Control updated')")
                            btSave.Visible = True
                            txtControlLabel.Value = ""
                            txtAltDefaultText.Value = ""
                            txtDefaultText.Value = ""
                            txtstyle.Value = ""
                            OptControlType.SelectedIndex = 1
                            OptDefaultValue.SelectedIndex = 1
                            hdnEdnSlno.Value = ""
                            hidMadeChanges.Value = "0"
                            CreatePageFor(hdnPageType.Value)
                        Else
                            _genFun.RunScript(Me, "ShowError('Error','Failed to update control')")
                            btSave.Visible = False
                        End If

                    ElseIf hidMadeChanges.Value <> "1" Then
                        If dto.EdcControlType = "JUMPCHECKBOX" AndAlso Not dto.EdcControlType = EMRIPDynamicPageGenerationMasterBLL.GetControlType(dto).Rows(0)("ControlType") Then
                            _genFun.RunScript(Me, "ShowError('Warning','Illegal modification')")
                            btnAddChild.Visible = False
                            Return
                        End If
                        If EMRIPDynamicPageGenerationMasterBLL.UpdateControl(dto) = True Then
                            _genFun.RunScript(Me, "ShowError('Info','Control updated')")
                            btSave.Visible = True
                            txtControlLabel.Value = ""
                            txtAltDefaultText.Value = ""
                            txtDefaultText.Value = ""
                            txtstyle.Value = ""
                            OptControlType.SelectedIndex = 1
                            OptDefaultValue.SelectedIndex = 1
                            hdnEdnSlno.Value = ""
                            hidMadeChanges.Value = "0"
                            CreatePageFor(hdnPageType.Value)
                        Else
                            _genFun.RunScript(Me, "ShowError('Error','Failed to update control')")
                            btSave.Visible = False
                        End If
                    Else
                        ' Saved data exists and hidMadeChanges is "1", so the control is left
                        ' unchanged and hdnEdnSlno keeps its value.
                        _genFun.RunScript(Me, "ShowError('Warning','Cannot modify control, Control has saved data')")

                    End If
                End If

                ' Reached after add, update or refusal, but not after the 'Illegal modification'
                ' returns, which hide the button themselves.
                btnAddChild.Visible = False
            Else
                _genFun.RunScript(Me, "ShowError('Error','Unable To Validate the Data')")
            End If

        Catch ex As Exception
            ' Any failure, including a missing row from GetControlType, is logged. The user sees a
            ' generic add error, and the sub-option menu is shown again.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Error','Failed to Add Control')")
            _genFun.RunScript(Me, "$('#DivPageSubOptionMenu').show();")
        End Try

    End Sub

End Class
