Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web.Services
Imports System.IO
Imports System.Net
Imports System.Web
Imports System.Xml
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Class EMR_EMRIPDynamicPageGenerationMaster
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Reads an exported form definition from XML and turns each control element into a row DTO,
    ''' which is passed with any templates to the business layer's ImportForm. Any failure,
    ''' including bad XML or a missing required child element, is logged and gives 0. Otherwise
    ''' ImportForm's result is returned as is, and btnUploadXMl_ServerClick treats a value above
    ''' zero as the new page type. CustomFormName and OPIP, when non-empty, override the XML's form
    ''' name and each row's page set type.
    ''' </summary>
    Function ImportFormFromXml(ByVal sXml As String, Optional ByVal IsNewMenuGroup As Boolean = False, Optional ByVal SubMenuId As String = "",
                               Optional ByVal CustomFormName As String = "", Optional ByVal _ModuleName As String = "",
                               Optional ByVal _PageAction As String = "", Optional ByVal _SingleUse As String = "",
                               Optional ByVal _MaximizeOnLoad As String = "", Optional ByVal _MenuType As String = "PM",
                               Optional ByVal OPIP As String = "", Optional ByVal _PriorPage As String = "") As Long
        Dim _emrIPDGM As New EMRIPDynamicPageGenerationMasterBLL
        Dim _lstEMR As List(Of EMRIPDynamicPageGenerationMasterDto)
        Dim _xmlDoc As New XmlDocument
        Dim dto As EMRIPDynamicPageGenerationMasterDto
        _lstEMR = New List(Of EMRIPDynamicPageGenerationMasterDto)
        Dim _xmlNode As XmlNode
        ' Stays 0 unless ImportForm completes, so every caught failure reports 0.
        Dim _importedPageType As Long

        ' Both flags come from the XML itself. They decide whether image data is embedded and
        ' whether a template list follows.
        Dim _ExportImages As Boolean = False
        Dim _ExportTemplates As Boolean = False

        Dim _settingsBll As New SettingsBLL
        Dim dtoHospObj As HospitalSettingsDto
        Dim _lstemrtemplateDto As New List(Of EMRItemTemplateDto)

        Try

            ' Hospital settings are read first because the image upload below needs their FTP path
            ' and credentials.
            dtoHospObj = _settingsBll.GetHospitalSettings()

            Try
                ' With no resolver, LoadXml does not fetch external resources such as DTDs that
                ' the document references.
                _xmlDoc.XmlResolver = Nothing
                _xmlDoc.LoadXml(sXml)
                _xmlNode = _xmlDoc.SelectSingleNode("/SysatroDynamicForm")
            Catch ex As Exception
                ' The parser's own message is replaced, and the outer catch logs this generic
                ' text.
                Throw New Exception("XML file is not valid")
            End Try

            ' SelectSingleNode returns Nothing for a missing element, so reading InnerText throws.
            ' FormName, FormType and the two export flags are therefore required, and without them
            ' the import returns 0.
            Dim _formName As String = _xmlDoc.SelectSingleNode("/SysatroDynamicForm/FormName").InnerText
            If Not String.IsNullOrEmpty(CustomFormName) Then _formName = CustomFormName

            Dim _formType As String = _xmlDoc.SelectSingleNode("/SysatroDynamicForm/FormType").InnerText
            ' The comparison is exact and case-sensitive: "True" enables the flag, while "true" or
            ' "1" leave it off.
            _ExportImages = (_xmlDoc.SelectSingleNode("/SysatroDynamicForm/ExportImages").InnerText = "True")
            _ExportTemplates = (_xmlDoc.SelectSingleNode("/SysatroDynamicForm/ExportTemplates").InnerText = "True")


            ' Each Control element becomes one DTO. Description, ControlType, SerialNo,
            ' ControlStyle, IsMandatory, IsActive, Order and ParentControl must all be present, or
            ' the whole import fails.
            For Each _xmlNode In _xmlDoc.SelectNodes("/SysatroDynamicForm/Controls/Control")
                dto = New EMRIPDynamicPageGenerationMasterDto

                dto.EdcRepKey = _formName
                dto.EmcPageSetType = _formType
                ' The override applies only to the per-row page set type. The ImportForm call
                ' below still receives the XML's FormType.
                If OPIP <> "" Then
                    dto.EmcPageSetType = OPIP
                End If
                dto.EdcDesc = _xmlNode.SelectSingleNode("Description").InnerText
                dto.EdcControlType = _xmlNode.SelectSingleNode("ControlType").InnerText
                dto.EdnSlno = _xmlNode.SelectSingleNode("SerialNo").InnerText
                ' The control type chooses where ControlData comes from: embedded images, the
                ' page's action selector, or the XML text.
                Select Case dto.EdcControlType
                    Case "IMAGE", "IMAGEEDITOR"

                        If _ExportImages Then
                            Dim _controlData As String = _xmlNode.SelectSingleNode("ControlData").InnerText
                            ' ControlData is expected as a data URL. For example,
                            ' "data:image/png;base64, iVBOR..." is split at the first comma, and
                            ' only the part after it is decoded. With no comma, IndexOf gives -1,
                            ' Substring throws, and the import returns 0.
                            Dim base64Img As String = _controlData.Substring(0, _controlData.IndexOf(","))
                            _controlData = _controlData.Substring(_controlData.IndexOf(",") + 1)
                            ' Convert.FromBase64String skips whitespace, so the space that
                            ' GetImageDataAsBase64 puts after the comma does not break decoding.
                            Dim _imageBytes As Byte() = Convert.FromBase64String(_controlData)

                            ' The name is made from the serial number, a timestamp to the second
                            ' and a random fraction from Rnd. For example, serial 12 gives
                            ' "/DynamicFormTemplates/IMAGE_12_<yyyyMMddHHmmss><fraction>.png". The
                            ' relative path alone is stored on the row.
                            Dim _uploadName As String = "/DynamicFormTemplates/IMAGE_" & dto.EdnSlno & "_" & DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(4000) & ".png"
                            If _genFun.FtpUploadFile(_imageBytes, (dtoHospObj.FtpImagePath & _uploadName), dtoHospObj.FtpUserName, dtoHospObj.FtpPassword) Then
                                dto.EdcControlData = _uploadName
                            Else
                                ' A failed upload does not stop the import; the control is saved
                                ' with empty data instead.
                                dto.EdcControlData = ""
                            End If
                        Else
                            dto.EdcControlData = _xmlNode.SelectSingleNode("ControlData").InnerText
                        End If


                    ' A control with an empty type takes its data from the page's current
                    ' page-action selection, not from the XML.
                    Case ""
                        dto.EdcControlData = SelPageAction.Value.Trim

                    Case Else
                        dto.EdcControlData = _xmlNode.SelectSingleNode("ControlData").InnerText
                End Select

                dto.EdcControlStyle = _xmlNode.SelectSingleNode("ControlStyle").InnerText

                dto.EdcMandatory = _xmlNode.SelectSingleNode("IsMandatory").InnerText
                dto.EdnActive = _xmlNode.SelectSingleNode("IsActive").InnerText
                dto.EdnOrder = _xmlNode.SelectSingleNode("Order").InnerText
                dto.EdnParentTSlno = _xmlNode.SelectSingleNode("ParentControl").InnerText
                ' ControlScript is the only optional child element. When it is missing, the
                ' exception is caught and the script is stored as empty.
                Try
                    dto.EdcControlScript = _xmlNode.SelectSingleNode("ControlScript").InnerText
                Catch ex As Exception
                    dto.EdcControlScript = ""
                End Try
                ' Every row gets the same parent form, which is empty when no prior page was
                ' chosen.
                dto.EdnParentForm = _PriorPage
                _lstEMR.Add(dto)
            Next

            ' Templates are read only when the XML's ExportTemplates flag is "True". Otherwise an
            ' empty list is passed on.
            If _ExportTemplates Then
                For Each _xmlNode In _xmlDoc.SelectNodes("/SysatroDynamicForm/Templates/Template")
                    Dim _dtotemplate As New EMRItemTemplateDto
                    _dtotemplate.TemplateType = _xmlNode.SelectSingleNode("TemplateType").InnerText
                    _dtotemplate.TemplateDescription = _xmlNode.SelectSingleNode("TemplateDesc").InnerText
                    _lstemrtemplateDto.Add(_dtotemplate)
                Next
            End If

            _importedPageType = _emrIPDGM.ImportForm(_formType, _lstEMR, IsNewMenuGroup, SubMenuId, _lstemrtemplateDto, _ModuleName, _PageAction, _SingleUse, _MaximizeOnLoad, _MenuType)

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name() & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _importedPageType = 0
        End Try

        Return _importedPageType
    End Function
    ''' <summary>
    ''' Builds a PNG data URL for the image at sFile, with a space after the comma. Any download or
    ''' conversion error is logged, and an empty string is returned.
    ''' </summary>
    Private Function GetImageDataAsBase64(ByVal sFile As String) As String
        Try
            Return "data:image/png;base64, " & Convert.ToBase64String(GetImageFromUrl(sFile))
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name() & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' DownloadData raises on any network or HTTP error, and GetImageDataAsBase64 catches it. The
    ''' WebClient is disposed when the Using block ends.
    ''' </summary>
    Private Function GetImageFromUrl(ByVal Url As String) As Byte()
        Using webClient As New WebClient()
            Return webClient.DownloadData(Url)
        End Using
    End Function
    ''' <summary>
    ''' Imports an uploaded XML form as either a new menu group or an existing submenu. On success
    ''' it loads the new page into the designer and locks the type and placement options.
    ''' </summary>
    Protected Sub btnUploadXMl_ServerClick(sender As Object, e As System.EventArgs) Handles btnUploadXMl.ServerClick
        Dim IsNewGroup As Boolean = False
        Dim _SubmenuId As String = ""
        Dim _page As Long
        Try

            Dim _emrDyForm As New EMRIPDynamicPageGenerationMasterBLL

            ' The whole uploaded file is read as text and passed to ImportFormFromXml.
            Dim _file As String = New StreamReader(fileupXML.PostedFile.InputStream).ReadToEnd()

            Dim OptionMenuType As String = "PM"
            Dim strPageSetType As String

            ' The page set type is "I" or "O" when those radio buttons are checked. Any other case
            ' gives "R" and switches the menu type from "PM" to "MM".
            If rdoSetToSub.Checked = True Then
                IsNewGroup = False
                If rdoIp.Checked Then
                    strPageSetType = "I"
                ElseIf rdoOp.Checked Then
                    strPageSetType = "O"
                Else
                    strPageSetType = "R"
                    OptionMenuType = "MM"
                End If


                ' Placing the form under an existing submenu needs a chosen submenu. Without one,
                ' a warning is shown and nothing is imported.
                If hidSubMenu.Value.Trim = "" Then
                    _genFun.RunScript(Me, "ShowError('Warning','Select a menu');", True)
                    Exit Sub
                End If
                _SubmenuId = hidSubMenu.Value
            Else
                IsNewGroup = True
                _SubmenuId = ""
                If rdoIp.Checked Then
                    strPageSetType = "I"
                ElseIf rdoOp.Checked Then
                    strPageSetType = "O"
                Else
                    strPageSetType = "R"
                    OptionMenuType = "MM"
                End If
            End If


            Dim MaximizeOnLoad As String = "N"
            ' The typed page name becomes CustomFormName, so an empty box keeps the FormName from
            ' the XML.
            Dim _pagelabel As String = txtXMLPageName.Value
            Dim _module As String
            If rdoOp.Checked Then
                _module = selModuleOp.Value

            ElseIf rdoIp.Checked Then
                _module = selModuleIp.Value
            Else
                _module = selModuleOther.Value
            End If
            Dim PageSubAction As String = SelPageAction.Value
            Dim SingleUse As String

            ' SingleUse is passed as the text "True" or "False", not as a Boolean.
            If optPageActionType.Checked Then

                SingleUse = "True"
            Else
                SingleUse = "False"
            End If
            If chkMaximisePage.Checked Then MaximizeOnLoad = "Y"

            Dim priorPage As String = ""
            ' "--Select--" is the placeholder that LoadModuleSubmenu puts first in the page list,
            ' so choosing it means no prior page.
            If hidPriorPage.Value.Trim <> "--Select--" Then
                priorPage = hidPriorPage.Value
            End If

            _page = ImportFormFromXml(_file, IsNewGroup, _SubmenuId, _pagelabel, _module, PageSubAction, SingleUse, MaximizeOnLoad, OptionMenuType, strPageSetType, priorPage)
            If _page > 0 Then


                _genFun.RunScript(Me, "ShowError('Info','Form imported successfully');", True)

                ' The master page list for the chosen type is reloaded so the new page's label can
                ' be found. An IPOP column, filled with that type on every row, lets the matched
                ' row report it.
                Dim _dtMasterPageList As New DataTable
                If strPageSetType = "I" Then
                    _dtMasterPageList = _emrDyForm.GetMasterPageList("", True, False)
                    _dtMasterPageList.Columns.Add("IPOP")
                    For ipop As Integer = 0 To _dtMasterPageList.Rows.Count - 1
                        _dtMasterPageList.Rows(ipop).Item("IPOP") = "I"
                    Next
                ElseIf strPageSetType = "O" Then
                    _dtMasterPageList = _emrDyForm.GetMasterPageList("", False, False)
                    _dtMasterPageList.Columns.Add("IPOP")
                    For ipop As Integer = 0 To _dtMasterPageList.Rows.Count - 1
                        _dtMasterPageList.Rows(ipop).Item("IPOP") = "O"
                    Next

                Else
                    _dtMasterPageList = _emrDyForm.GetMasterPageList("", False, True)
                    _dtMasterPageList.Columns.Add("IPOP")
                    For ipop As Integer = 0 To _dtMasterPageList.Rows.Count - 1
                        _dtMasterPageList.Rows(ipop).Item("IPOP") = "R"
                    Next

                End If

                ' The filter is numeric, for example "PageType=57". If no row matches,
                ' FirstOrDefault gives Nothing, the next line throws, and the catch shows the
                ' import-failed message.
                Dim dr As DataRow = _dtMasterPageList.Select("PageType=" & _page, "").FirstOrDefault()
                Me.hdnPageType.Value = dr("PageType").ToString
                Me.txtPageLabel.Value = dr("PageLabel").ToString
                Me.txtpagename.Value = dr("PageLabel").ToString
                Me.hdnPageForIPOP.Value = dr("IPOP").ToString()
                Me.txtPageLabel.Disabled = True
                ' hdnPageType must be set before this call and hdnPageForIPOP before
                ' LoadAllWebMenu, since both are read from those hidden fields.
                Me.GeneratePageForType(Me.hdnPageType.Value)
                imgBtnCallControlAdd.Visible = True
                ' Once a form is loaded, its type and menu placement are locked for the rest of
                ' the editing session.
                rdoIp.Enabled = False
                rdoOp.Enabled = False
                rdoOther.Enabled = False
                rdoSetToSub.Disabled = True
                rdoNewGroup.Disabled = True
                initializeContentRptr()
                Me.LoadAllWebMenu(hdnPageForIPOP.Value)

                _genFun.RunScript(Me, "$('#div_prevList').hide();", False)
            Else
                _genFun.RunScript(Me, "ShowError('Error','Failed to import form');", True)
            End If

        Catch ex As Exception
            Me._genFun.RunScript(Me, "ShowError('Error','Failed to import form');", True)

            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name() & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' A page method that is called from client script and returns a dictionary for the client.
    ''' Flag is "1" with the stored script, "" when the id is blank, or "0" on error. The error case
    ''' has no _ScriptData key.
    ''' </summary>
    <WebMethod()> Public Shared Function FetchJavaScriptForEdit(ByVal _EdSlno As String) As Dictionary(Of String, String)

        ' Shared methods have no page instance, so each one creates its own GenFunction for
        ' logging.
        Dim _genFun As New GenFunction
        Dim _ScriptDict As New Dictionary(Of String, String)
        Dim _StringScript As String = ""

        Try
            Dim _EmrIp As New EMRIPDynamicPageGenerationMasterBLL
            ' A Nothing id throws at Trim and ends up in the catch, so it returns Flag "0".
            If _EdSlno.Trim.Length > 0 Then
                _StringScript = _EmrIp.FetchJavaScriptForEdit(_EdSlno)
                _ScriptDict.Add("_ScriptData", _StringScript)
                _ScriptDict.Add("Flag", "1")
            Else
                _ScriptDict.Add("_ScriptData", "")
                _ScriptDict.Add("Flag", "")
            End If
            Return _ScriptDict
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name() & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _ScriptDict.Add("Flag", "0")
            Return _ScriptDict
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Saves a client-edited script for one control. Flag is "1" only when the business layer
    ''' reports success; a blank id, a failed save or an exception all give "0".
    ''' </summary>
    <WebMethod()> Public Shared Function SaveScriptDataForEdSlno(ByVal _EdSlno As String, ByVal _ScriptData As String) As Dictionary(Of String, String)

        Dim _genFun As New GenFunction
        Dim _ScriptDict As New Dictionary(Of String, String)

        Try
            Dim _EmrIp As New EMRIPDynamicPageGenerationMasterBLL
            If _EdSlno.Trim.Length > 0 Then
                Dim isSaved As Boolean = _EmrIp.SaveScriptForEdslno(_EdSlno, _ScriptData)
                If isSaved Then
                    _ScriptDict.Add("Flag", "1")
                Else
                    _ScriptDict.Add("Flag", "0")
                End If
            Else
                _ScriptDict.Add("Flag", "0")
            End If
            Return _ScriptDict
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name() & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _ScriptDict.Add("Flag", "0")
            Return _ScriptDict
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Saves the script shared by the whole page type, with the same Flag rules as
    ''' SaveScriptDataForEdSlno.
    ''' </summary>
    <WebMethod()> Public Shared Function SavePageCommonScript(ByVal PageType As String, ByVal CommonScript As String) As Dictionary(Of String, String)

        Dim _genFun As New GenFunction
        Dim _ScriptDict As New Dictionary(Of String, String)
        Try
            Dim _EmrIp As New EMRIPDynamicPageGenerationMasterBLL
            If PageType.Trim.Length > 0 Then
                Dim isSaved As Boolean = _EmrIp.SaveCommonScriptForPage(PageType, CommonScript)
                If isSaved Then
                    _ScriptDict.Add("Flag", "1")
                Else
                    _ScriptDict.Add("Flag", "0")
                End If
            Else
                _ScriptDict.Add("Flag", "0")
            End If
            Return _ScriptDict
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name() & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _ScriptDict.Add("Flag", "0")
            Return _ScriptDict
        Finally

        End Try
    End Function
    ''' <summary>
    ''' After the postback, shows the submenu options panel again through client script.
    ''' </summary>
    Protected Sub ModuleOrTypeCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me._genFun.RunScript(Me, "$('#DivPageSubOptionMenu').show();", False)
    End Sub
    ''' <summary>
    ''' Builds three option lists as HTML strings for the client: submenus, page actions, and master
    ''' pages for the chosen IP, OP or other type. On error, Flag "0" is added, so a successful
    ''' result has no Flag key.
    ''' </summary>
    <WebMethod()> Public Shared Function LoadModuleSubmenu(_ModuleCode As String, _MenuType As String, _IpOpOr As String) As Dictionary(Of String, String)
        Dim _genFun As New GenFunction
        Dim _menuDict As New Dictionary(Of String, String)
        Try
            Dim dtSubMenu As DataTable
            Dim bllMenu As New MenuBLL
            Dim _menu As String
            Dim _action As String = ""

            dtSubMenu = bllMenu.GetAllSubMenu(_ModuleCode, _MenuType)
            _menu = ""
            If dtSubMenu.Rows.Count > 0 Then
                For i As Integer = 0 To dtSubMenu.Rows.Count - 1

                    ' The first submenu is preselected. Names are HTML-encoded, but values are
                    ' written as they come.
                    If i = 0 Then
                        _menu = _menu & "<option  selected='selected' value='" & dtSubMenu.Rows(i).Item("NMAIN_MENU").ToString() & "'>" & HttpUtility.HtmlEncode(dtSubMenu.Rows(i).Item("SUBMENU_NAME").ToString()) & "</option>"
                    Else
                        _menu = _menu & "<option value='" & dtSubMenu.Rows(i).Item("NMAIN_MENU").ToString() & "'>" & HttpUtility.HtmlEncode(dtSubMenu.Rows(i).Item("SUBMENU_NAME").ToString()) & "</option>"
                    End If


                Next


            End If
            _menuDict.Add("_StringMenu", _menu)
            ' Only modules "WE" and "WI" show Consultation and select it. For every other module
            ' it is hidden, and Nurse Assessment is selected instead.
            If _ModuleCode <> "WE" And _ModuleCode <> "WI" Then
                _action = _action & "<option value='Consultation' style='display:none;'>Consultation</option>"
                _action = _action & "<option selected='selected' value='NurseAssessment'>Nurse Assessment</option>"
            Else
                _action = _action & "<option value='Consultation' selected='selected' style=''>Consultation</option>"
                _action = _action & "<option value='NurseAssessment'>Nurse Assessment</option>"
            End If

            _action = _action & "<option value='PreOperation'>Pre Operation</option>"
            _action = _action & "<option value='PostOperation'>Post Operation</option>"
            _action = _action & "<option value='Other'>Other</option>"
            _menuDict.Add("_StringAction", _action)

            Dim _emrIp As New EMRIPDynamicPageGenerationMasterBLL
            Dim _dtMasterPage As DataTable
            Dim _strMasterPageList As String = ""
            ' The flag pair matches the one btnUploadXMl_ServerClick uses: (True, False) for IP,
            ' (False, False) for OP, and (False, True) for anything else.
            If _IpOpOr = "O" Then
                _dtMasterPage = _emrIp.GetMasterPageList("", False, False)
            ElseIf _IpOpOr = "I" Then
                _dtMasterPage = _emrIp.GetMasterPageList("", True, False)
            Else
                _dtMasterPage = _emrIp.GetMasterPageList("", False, True)
            End If

            If _dtMasterPage.Rows.Count > 0 Then
                For pl As Integer = 0 To _dtMasterPage.Rows.Count - 1
                    ' The "--Select--" placeholder is added once, before the first page, and is
                    ' preselected.
                    If pl = 0 Then _strMasterPageList = _strMasterPageList & "<option selected='selected' value='--Select--'>--Select--</option>"
                    _strMasterPageList = _strMasterPageList & "<option value='" & _dtMasterPage.Rows(pl).Item("PageType").ToString() & "'>" & HttpUtility.HtmlEncode(_dtMasterPage.Rows(pl).Item("PageLabel").ToString) & "</option>"
                Next
            Else
                ' An empty page list still returns the placeholder, so the client always gets a
                ' selectable option.
                _strMasterPageList = _strMasterPageList & "<option selected='selected' value='--Select--'>--Select--</option>"
            End If


            _menuDict.Add("_StringPageList", _strMasterPageList)

            Return _menuDict
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name() & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _menuDict.Add("Flag", "0")
            Return _menuDict
        Finally

        End Try
    End Function
End Class
