' Handles the server-side click that creates a new dynamic page definition. It validates the
' caption and menu choice, then derives the module, the IP/OP/other flag and the menu tree from
' the radio buttons, and rejects a name already used in that module's web menu. It then takes a
' new page type ID, builds a menu URL that carries the page settings as query parameters, and
' saves the menu entry followed by the control record. Only when both saves succeed does it switch
' the form into control-design mode, locking the page identity fields and reloading the page and
' menu lists. All user feedback is sent as client script through _genFun.RunScript.
Imports System.Web.SessionState
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

Partial Class EMR_EMRIPDynamicPageGenerationMaster
    Inherits System.Web.UI.Page

    Protected Sub btNew_ServerClick(sender As Object, e As EventArgs) Handles btNew.ServerClick
        ' The submenu panel is shown first so it stays open after any validation failure below; it
        ' is hidden again only on success.
        _genFun.RunScript(Me, "$('#DivPageSubOptionMenu').show();", False)

        'Check if txtPageLabel is null. If null show alert, else continue
        If txtPageLabel.Value.Trim.Length = 0 Then
            ' A caption made only of spaces counts as empty here, because the value is trimmed
            ' before its length is tested.
            _genFun.RunScript(Me, "ShowError('Warning','Enter valid page name')", False)
            txtPageLabel.Focus()
        ElseIf Not String.IsNullOrEmpty(txtPageLabel.Value) Then
            'Check if ath least set top sub or add new is selected
            If rdoSetToSub.Checked And hidSubMenu.Value.Trim = "" Then
                ' Reached when adding to an existing submenu with nothing chosen in hidSubMenu;
                ' choosing a new group skips this check.
                _genFun.RunScript(Me, "ShowError('Warning','Select a valid menu')", False)
                SelSubMenu.Focus()
            Else
                Dim PageTypeParent As String = ""
                ' The "--Select--" placeholder means no prior page, so the parent form stays an
                ' empty string.
                If hidPriorPage.Value.Trim <> "--Select--" Then
                    PageTypeParent = hidPriorPage.Value
                End If
                ' The module follows the same radio order as the IPOP flag below: OP first, then
                ' IP, otherwise the "other" selector.
                Dim vModule As String
                If rdoOp.Checked = True Then
                    vModule = selModuleOp.Value
                ElseIf rdoIp.Checked = True Then
                    vModule = selModuleIp.Value
                Else
                    vModule = selModuleOther.Value
                End If
                ' The tree ID defaults to "PM" and becomes "MM" only in the other case; for
                ' example rdoOther gives flag "R", IPOP "OR" and tree "MM".
                Dim vTreeID As String = "PM"
                Dim IPOP As String
                If rdoOp.Checked = True Then
                    hdnPageForIPOP.Value = "O"
                    IPOP = "OP"
                ElseIf rdoIp.Checked = True Then
                    hdnPageForIPOP.Value = "I"
                    IPOP = "IP"
                Else
                    hdnPageForIPOP.Value = "R"
                    IPOP = "OR"
                    vTreeID = "MM"
                End If
                'Check if page name already exists. If so show error
                If CheckIfNameForPageExistInWebMenu(txtPageLabel.Value, vModule) Then
                    _genFun.RunScript(Me, "ShowError('Warning','Same page name already exist')", False)
                Else
                    'Generate New ID
                    Dim PageMasterBLL As New EMRIPDynamicPageGenerationMasterBLL
                    ' The new type ID is kept in hdnPageType so it survives postback and feeds the
                    ' URL, description, type and list reload.
                    hdnPageType.Value = PageMasterBLL.GetNewTypeIdForMasterPage

                    'Insert to menu 
                    Dim NewFormDto As New Cylaza.Mediware.CAS.Core.EMRIPDynamicPageGenerationMasterDto

                    ' Module "WP" gets a path starting at "EMR/", while every other module gets
                    ' "../EMR/". The caption is escaped because it is free text inside a query
                    ' string, so "Admission Note" becomes "Admission%20Note".
                    If vModule.Trim = "WP" Then
                        NewFormDto.CMenuURL = "EMR/EMRIPDynamicPageGeneration.aspx?PageType=" + hdnPageType.Value.Trim + "&Title=" + Uri.EscapeDataString(txtPageLabel.Value) + "&Module=" + vModule + "&PageAction=" + SelPageAction.Value.Trim + "&PageFor=" + IPOP
                    Else
                        NewFormDto.CMenuURL = "../EMR/EMRIPDynamicPageGeneration.aspx?PageType=" + hdnPageType.Value.Trim + "&Title=" + Uri.EscapeDataString(txtPageLabel.Value) + "&Module=" + vModule + "&PageAction=" + SelPageAction.Value.Trim + "&PageFor=" + IPOP
                    End If
                    ' SingleUse is always appended as True or False, while Template and Maximise
                    ' are added only when their boxes are checked.
                    If optPageActionType.Checked = True Then
                        'Update URL with single use true
                        NewFormDto.CMenuURL = NewFormDto.CMenuURL.Trim + "&SingleUse=True"
                    Else
                        NewFormDto.CMenuURL = NewFormDto.CMenuURL.Trim + "&SingleUse=False"
                    End If
                    If chkTemplateType.Checked = True Then
                        NewFormDto.CMenuURL = NewFormDto.CMenuURL.Trim + "&Template=Y"
                    End If
                    If chkMaximisePage.Checked = True Then
                        NewFormDto.CMenuURL = NewFormDto.CMenuURL.Trim + "&Maximise=Y"
                    End If
                    ' NSubMenuName and EdcRepKey both carry the raw caption, and EdnSlno and
                    ' EdnParentTSlno are left empty.
                    NewFormDto.NSubMenuName = txtPageLabel.Value
                    NewFormDto.EdnSlno = ""
                    NewFormDto.EdcDesc = "PageStartFor_" + hdnPageType.Value
                    NewFormDto.EdnParentTSlno = ""
                    NewFormDto.EdnType = hdnPageType.Value
                    NewFormDto.EdcRepKey = txtPageLabel.Value
                    NewFormDto.UserCode = CStr(Session("UserCode"))
                    NewFormDto.EmcPageSetType = hdnPageForIPOP.Value
                    NewFormDto.EdnParentForm = PageTypeParent
                    'Add rootmenu to dto
                    NewFormDto.NMainMenu = hidSubMenu.Value

                    'Add Page control search or add
                    NewFormDto.EdcControlData = SelPageAction.Value.Trim

                    ' The menu entry is saved before the control record, and AddControl runs only
                    ' if that menu insert returns True.
                    If PageMasterBLL.AddNewFormToWebMenu(NewFormDto, IPOP, rdoNewGroup.Checked, vModule, vTreeID) Then
                        'Insert to db
                        If PageMasterBLL.AddControl(NewFormDto) Then
                            'Visisble page create button
                            div_pageDesignPlsHolder.Visible = True
                            div_CreateControl.Visible = True

                            'Reload form list
                            LoadPageListBasedOnParentForm(hdnPageType.Value)
                            'visible controls
                            div_pageContentTable.Visible = True

                            'Disable controls
                            btSave.Visible = False
                            ' Locking the IP/OP/other choice and the caption keeps the saved
                            ' module and name fixed while controls are added.
                            rdoIp.Enabled = False
                            rdoOp.Enabled = False
                            rdoOther.Enabled = False
                            txtPageLabel.Disabled = True
                            imgBtnCallControlAdd.Visible = True
                            _genFun.RunScript(Me, "ShowError('Info','New page created. Add controls')", False)
                            _genFun.RunScript(Me, "$('#DivPageSubOptionMenu').hide();", False)
                            'Disable menu details
                            SelSubMenu.Disabled = True
                            SelPriorPage.Disabled = True
                            txtpagename.Value = NewFormDto.EdcRepKey

                            ' The master page list and web menu are reloaded so the new page shows
                            ' up; the menu reload uses the I/O/R flag set above.
                            Call LoadAllMasterPageList()

                            Call LoadAllWebMenu(hdnPageForIPOP.Value)
                        Else
                            _genFun.RunScript(Me, "ShowError('Error','Error in creating page')", False)
                        End If
                    Else
                        _genFun.RunScript(Me, "ShowError('Error','Cannot add page to menu')", False)
                    End If

                End If
            End If
        Else
            _genFun.RunScript(Me, "ShowError('Warning','Add form caption')", False)
            txtPageLabel.Focus()
        End If


    End Sub

End Class
