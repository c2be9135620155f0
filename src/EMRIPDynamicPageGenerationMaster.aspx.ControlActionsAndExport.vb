Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core

Imports System.Xml
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.IO
Imports System.Net
Imports System.Web.Services
Imports System.Collections.Generic

Partial Class EMR_EMRIPDynamicPageGenerationMaster
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Moves the element whose serial is in hdnEdnSlno up one place through the BLL, then rebuilds
    ''' the designer for the page in hdnPageType. The rebuild comes after the move so it reads the
    ''' new order.
    ''' </summary>
    Protected Sub btnMoveUp_Click(sender As Object, e As System.EventArgs) Handles btnMoveUp.Click
        Dim dto As New EMRIPDynamicPageGenerationMasterDto
        Dim bll As EMRIPDynamicPageGenerationMasterBLL = New EMRIPDynamicPageGenerationMasterBLL

        dto.EdnSlno = hdnEdnSlno.Value

        bll.MoveControlUp(dto)
        CreatePageFor(hdnPageType.Value)

    End Sub


    ''' <summary>
    ''' Same flow as btnMoveUp_Click, with the BLL moving the element down one place before the page
    ''' is rebuilt.
    ''' </summary>
    Protected Sub btnMoveDown_Click(sender As Object, e As System.EventArgs) Handles btnMoveDown.Click
        Dim dto As New EMRIPDynamicPageGenerationMasterDto
        Dim bll As EMRIPDynamicPageGenerationMasterBLL = New EMRIPDynamicPageGenerationMasterBLL

        dto.EdnSlno = hdnEdnSlno.Value

        bll.MoveControlDown(dto)
        CreatePageFor(hdnPageType.Value)

    End Sub

    ''' <summary>
    ''' Opens a blank editor for inserting a control next to the element in hdnCurObjectId. Unlike
    ''' imgBtnCallControlAdd, hdnCurObjectId and hdnInsertAction are left as they are, so the anchor
    ''' element stays known on the page.
    ''' </summary>
    Protected Sub btnInsertBeforeAfter_ServerClick(sender As Object, e As System.EventArgs) Handles btnInsertBeforeAfter.ServerClick
        hdnEdnSlno.Value = ""
        ' hdnParentID is cleared here but set again at the end of the method from the anchor's
        ' record. Its final value is therefore the anchor's parent, not empty.
        hdnParentID.Value = ""
        hdnEdnOrder.Value = ""
        txtControlLabel.Value = ""
        _genFun.RunScript(Me, "SetStyle();", False)
        txtstyle.Disabled = True
        chkcustomstyle.Checked = False
        OptControlType.SelectedIndex = 0
        txtDefaultText.Value = ""
        _genFun.RunScript(Me, "$('#btnAddChild').hide();", False) 'for inserting objects 
        _genFun.RunScript(Me, "$('.ui-tooltip').hide();", False) 'for inserting objects 

        LoadAllWebMenu(hdnPageForIPOP.Value)

        div_CreateControl.Visible = True

        LoadPageListBasedOnParentForm(hdnPageType.Value)
        txtControlLabel.Focus()

        Dim dto As New EMRIPDynamicPageGenerationMasterDto
        Dim bll As New EMRIPDynamicPageGenerationMasterBLL

        dto.EdnType = hdnPageType.Value
        dto.EdnSlno = hdnCurObjectId.Value

        ' The returned DTO replaces the request one, and only its EdnParentTSlno is used.
        dto = bll.GetControlProperty(dto)
        hdnParentID.Value = dto.EdnParentTSlno

    End Sub

    ''' <summary>
    ''' Opens a blank editor for a control with no anchor or parent. Every editing field is reset.
    ''' Unlike the insert path, hdnCurObjectId, hdnInsertAction, hdnParentID and txtoutputdata are
    ''' all emptied, so nothing from an earlier action carries over.
    ''' </summary>
    Protected Sub imgBtnCallControlAdd_ServerClick(sender As Object, e As System.EventArgs) Handles imgBtnCallControlAdd.ServerClick
        hidMadeChanges.Value = "0"
        hdnEdnSlno.Value = ""
        hdnParentID.Value = ""
        hdnEdnOrder.Value = ""
        txtControlLabel.Value = ""
        _genFun.RunScript(Me, "SetStyle();", False)
        txtstyle.Disabled = True
        chkcustomstyle.Checked = False
        OptControlType.SelectedIndex = 0
        txtDefaultText.Value = ""
        _genFun.RunScript(Me, "$('#btnAddChild').hide();", False) 'for inserting objects 
        _genFun.RunScript(Me, "$('.ui-tooltip').hide();", False) 'for inserting objects 
        LoadAllWebMenu(hdnPageForIPOP.Value)

        LoadPageListBasedOnParentForm(hdnPageType.Value)
        div_CreateControl.Visible = True
        txtControlLabel.Focus()

        hdnCurObjectId.Value = ""
        hdnInsertAction.Value = ""
        hdnParentID.Value = ""
        txtoutputdata.Value = ""

        ' hidFocusControl gets "L" only on this path. bbtnRemoveControl and btFreshPage set it to
        ' empty.
        hidFocusControl.Value = "L"

    End Sub

    ''' <summary>
    ''' Handles the edit and remove buttons inside the content repeater. Each button carries the
    ''' element serial in its data-ednslno attribute.
    ''' </summary>
    Protected Sub rptrTablePageContent_ItemCommand(source As Object, e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptrTablePageContent.ItemCommand

        Select Case e.CommandName

            Case "cmdControlEdit"

                ' The command source is cast to Button, so the edit command must come from a
                ' Button or DirectCast throws InvalidCastException. btnShowAddCntrl_Click then
                ' reads the serial from hdnEdnSlno and loads the element.
                hdnEdnSlno.Value = DirectCast(e.CommandSource, Button).Attributes.Item("data-ednslno")
                btnShowAddCntrl_Click(e.CommandSource, New EventArgs())

            Case "cmdControlRemove"

                Dim dto As New EMRIPDynamicPageGenerationMasterDto
                Dim bll As EMRIPDynamicPageGenerationMasterBLL = New EMRIPDynamicPageGenerationMasterBLL
                Dim childTable As New DataTable

                ' Here the source must be an ImageButton, for the same reason.
                dto.EdnSlno = DirectCast(e.CommandSource, ImageButton).Attributes.Item("data-ednslno")
                dto.EdnType = hdnPageType.Value

                childTable = bll.GetChildCountForParent(dto)

                ' Removal happens only when the child query returns a table with zero rows. A
                ' Nothing table or any child rows leave the element in place and show no message,
                ' unlike bbtnRemoveControl.
                If Not IsNothing(childTable) Then
                    If childTable.Rows.Count = 0 Then
                        bll.RemoveControl(dto)
                        initializeContentRptr()
                        CreatePageFor(hdnPageType.Value)
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Removes the element in hdnEdnSlno from the editor panel. If child rows exist, the user gets
    ''' a warning. If RemoveControl returns False, the user gets the "data already added" warning.
    ''' If it returns True, the repeater and page are refreshed and success is reported. A Nothing
    ''' child table does nothing at all.
    ''' </summary>
    Protected Sub bbtnRemoveControl_Click(sender As Object, e As System.EventArgs) Handles bbtnRemoveControl.Click
        Dim dto As New EMRIPDynamicPageGenerationMasterDto
        Dim bll As EMRIPDynamicPageGenerationMasterBLL = New EMRIPDynamicPageGenerationMasterBLL
        Dim childTable As New DataTable
        hidFocusControl.Value = ""
        dto.EdnSlno = hdnEdnSlno.Value
        dto.EdnType = hdnPageType.Value
        childTable = bll.GetChildCountForParent(dto)


        If Not IsNothing(childTable) Then
            If childTable.Rows.Count = 0 Then
                If bll.RemoveControl(dto) Then
                    initializeContentRptr()
                    CreatePageFor(hdnPageType.Value)
                    _genFun.RunScript(Me, "ShowError('Info','Control removed successfully')", False)
                Else
                    _genFun.RunScript(Me, "ShowError('Warning','Cannot remove control, Data for page already added ')", False)

                End If
            Else
                _genFun.RunScript(Me, "ShowError('Warning','Cannot remove control, Remove sub controls')", False)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Turns the element being edited into the parent of a new one and opens a blank editor for the
    ''' child.
    ''' </summary>
    Protected Sub btnAddChild_Click(sender As Object, e As System.EventArgs) Handles btnAddChild.Click
        txtControlLabel.Value = ""
        OptControlType.SelectedIndex = 0
        ' The copy must happen before hdnEdnSlno is cleared two lines down. Reversing the two
        ' lines would leave hdnParentID empty.
        hdnParentID.Value = hdnEdnSlno.Value

        hdnEdnSlno.Value = ""
        txtDefaultText.Value = ""
        _genFun.RunScript(Me, "SetStyle();", False)
        div_CreateControl.Visible = True
        ' The button stays hidden until btnShowAddCntrl_Click shows it again for a JUMPCHECKBOX or
        ' NEWDIV element.
        btnAddChild.Visible = False
    End Sub

    ''' <summary>
    ''' Activates the page named by hdnPageType. Only the page type is sent, and the Boolean result
    ''' picks the message.
    ''' </summary>
    Protected Sub btSave_ServerClick(sender As Object, e As System.EventArgs) Handles btSave.ServerClick
        Dim dto As New EMRIPDynamicPageGenerationMasterDto
        Dim bll As EMRIPDynamicPageGenerationMasterBLL = New EMRIPDynamicPageGenerationMasterBLL

        dto.EdnType = hdnPageType.Value
        If bll.ActivatePage(dto) Then
            _genFun.RunScript(Me, "ShowError('Info','Saved successfully')", False)
        Else
            _genFun.RunScript(Me, "ShowError('Error','Cannot save')", False)
        End If
    End Sub

    ''' <summary>
    ''' All three list radios share this behaviour: reload the master page list, then show
    ''' div_prevList in the browser.
    ''' </summary>
    Protected Sub rdoOpList_CheckedChanged(sender As Object, e As System.EventArgs) Handles rdoOpList.CheckedChanged
        LoadAllMasterPageList()
        _genFun.RunScript(Me, "$('#div_prevList').show();", False)
    End Sub

    Protected Sub rdoIpList_CheckedChanged(sender As Object, e As System.EventArgs) Handles rdoIpList.CheckedChanged
        LoadAllMasterPageList()
        _genFun.RunScript(Me, "$('#div_prevList').show();", False)
    End Sub

    Protected Sub rdoOtherList_CheckedChanged(sender As Object, e As System.EventArgs) Handles rdoOtherList.CheckedChanged
        LoadAllMasterPageList()
        _genFun.RunScript(Me, "$('#div_prevList').show();", False)
    End Sub

    ''' <summary>
    ''' Resets the designer to a blank new-form state. It clears page fields and hidden values,
    ''' re-enables the page-type and menu choices, and empties the control design area and custom
    ''' style. It then sets the page-action default from the module code and reloads the prior page
    ''' list.
    ''' </summary>
    Protected Sub btFreshPage_ServerClick(sender As Object, e As System.EventArgs) Handles btFreshPage.ServerClick

        _genFun.RunScript(Me, "$('#btnUploadXMl').hide();", False)
        _genFun.RunScript(Me, "$('#btNew').show();", False)
        radNewForm.Checked = True

        ' Because rdoOp is checked here, the module code below is read from selModuleOp.
        rdoOp.Checked = True

        hidMadeChanges.Value = "0"
        hdnPageType.Value = ""
        txtPageLabel.Value = ""
        txtpagename.Value = ""
        hidFocusControl.Value = ""
        txtXMLPageName.Value = ""

        hdnParentForm.Value = ""

        txtPageLabel.Disabled = False
        btNew.Visible = True 'TO SHOW THE NEW CONTROL BUTTON
        imgBtnCallControlAdd.Visible = False  'OPTION TO ADD CONTROL

        rdoIp.Enabled = True
        rdoOp.Enabled = True
        rdoOther.Enabled = True
        rdoSetToSub.Disabled = False
        rdoNewGroup.Disabled = False
        SelSubMenu.Disabled = False
        SelPriorPage.Disabled = False
        optPageActionType.Checked = False

        chkMaximisePage.Checked = False

        stlCustom.InnerHtml = ""

        plsHolderControlDesign.Controls.Clear()

        Dim module_code As String
        If rdoOp.Checked Then
            module_code = selModuleOp.Value 'OP screen masters
        ElseIf rdoIp.Checked Then
            module_code = selModuleIp.Value 'IP screen masters
        Else
            module_code = selModuleOther.Value 'other
        End If

        ' Only module codes "WE" and "WI" keep the first page-action item. For any other code, an
        ' empty value included, that item is hidden and index 1 is selected.
        If module_code <> "WE" And module_code <> "WI" Then 'OT ,if any other condition just add another And condition
            ' The display:none style only hides the option in the browser. The item stays in the
            ' list at index 0.
            SelPageAction.Items(0).Attributes.Add("style", "display:none;") 'hide the action value
            SelPageAction.SelectedIndex = 1
        Else
            SelPageAction.Items(0).Attributes.Add("style", "") 'show the action value
            SelPageAction.SelectedIndex = 0
        End If
        ' The prior page selection is reset and hidPriorPage is set to the same "--Select--" text
        ' before LoadPriorPageList refills the list.
        SelPriorPage.SelectedIndex = 0
        hidPriorPage.Value = "--Select--"
        LoadPriorPageList()
        _genFun.RunScript(Me, "$('#DivPageSubOptionMenu').show();", False)
        txtPageLabel.Focus()

    End Sub

    ''' <summary>
    ''' Page method that stores an uploaded file on the FTP server. The Base64 text in data is
    ''' decoded and the file name is reduced to its leaf. Spaces are dropped, a timestamp is
    ''' appended, and UploadFile sends the bytes. The result dictionary holds one key, "Flag": the
    ''' relative path DynamicFormTemplates/&lt;name&gt; on success, or "Failure".
    ''' </summary>
    <WebMethod()> _
    Public Shared Function UploadAttachFile(ByVal data As String, ByVal ext As String, ByVal filename As String, ByVal folder As String) As Dictionary(Of String, String)
        Dim _genFun As New GenFunction

        ' Decoding runs before the Try. Text that is not valid Base64 therefore raises
        ' FormatException to the caller instead of returning Failure.
        Dim Bytes As Byte() = Convert.FromBase64String(data)

        Dim attachStatus As New Dictionary(Of String, String)
        Dim filesONFTP As String = ""
        Dim filenameINFTP As String = ""
        Try

            Dim setBll As New SettingsBLL

            ''Get FTP path to save attached files
            Dim SetDto As HospitalSettingsDto = setBll.GetHospitalSettings()

            Dim FnameWithoutExtension As String
            ' GetFileName keeps only the part after the last path separator, so "C:\scans\a b.pdf"
            ' becomes "a b.pdf".
            filename = Path.GetFileName(filename)

            '''''''''to del spaces in main filename before date added else vb code will take the hyphen as extension and add new extension like dd-mm-yyyyhh:mm:ss.pdf which will display image/pdf which is wrong
            Dim FnameArrWithExtension As String() = New String(2) {}
            Dim filenamechkstr As String
            Dim splitlen As Integer
            ' Only a dot after the first character counts as the extension separator. "my
            ' scan.v2.pdf" splits into "my scan.v2" and "pdf". ".pdf" (index 0) and "notes" (index
            ' -1) keep the whole name and leave slot 1 as Nothing.
            splitlen = filename.LastIndexOf(".")
            If splitlen > 0 Then
                FnameArrWithExtension(0) = filename.Substring(0, splitlen)
                FnameArrWithExtension(1) = filename.Substring(splitlen + 1) 'Extension
            Else
                FnameArrWithExtension(0) = filename
            End If

            filenamechkstr = FnameArrWithExtension(0)

            ' Spaces are removed from the base name; underscores are kept as they are.
            If (filenamechkstr.Contains(" ") Or filenamechkstr.Contains("_")) Then
                FnameArrWithExtension(0) = filenamechkstr.Replace(" ", "") 'Remove space in filename
            End If

            ' The stamp is local time in the form ddMMyyyyHHmmss, which is 14 digits. So "my
            ' scan.pdf" becomes "myscan_", then those digits, then ".pdf". Two uploads of the same
            ' name within one second get the same name.
            FnameWithoutExtension = FnameArrWithExtension(0) & "_" & Date.Now.ToString("ddMMyyyyHHmmss")
            ' Slot 1 is Nothing only when no extension was split off. A name ending in a dot, such
            ' as "draft.", gives an empty extension, so the result still ends in ".".
            If Not IsNothing(FnameArrWithExtension(1)) Then
                FnameWithoutExtension = FnameWithoutExtension & "." & FnameArrWithExtension(1)
            End If

            filenameINFTP = FnameWithoutExtension

            ' The FTP target is FtpImagePath/DynamicFormTemplates/<name>, but the returned Flag
            ' leaves out the FtpImagePath prefix. A WebException from UploadFile is logged,
            ' rethrown and caught below, so it also ends as Failure.
            If (UploadFile(Bytes, SetDto.FtpImagePath & "/DynamicFormTemplates/" & filenameINFTP, SetDto.FtpUserName, SetDto.FtpPassword, SetDto.FtpImagePath, filesONFTP, "")) Then
                attachStatus.Add("Flag", "DynamicFormTemplates/" & filenameINFTP)
            Else

                attachStatus.Add("Flag", "Failure")
            End If
            Return attachStatus


        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            attachStatus.Add("Flag", "Failure")
            Return attachStatus
        End Try
    End Function
    ''' <summary>
    ''' Sends the bytes to FtpFileName as one FTP upload, in passive, binary mode, and closes the
    ''' connection afterwards. It returns True once the server response arrives. WebExceptions are
    ''' logged and rethrown; any other exception passes to the caller unlogged.
    ''' </summary>
    Private Shared Function UploadFile(ByVal SourceFile As Byte(), ByVal FtpFileName As String, ByVal ftpUserName As String, ByVal ftpPassword As String, Optional ByVal ftppath As String = "", Optional ByVal filefolder As String = "", Optional ByVal filename As String = "") As Boolean
        Try
            Dim reqstr As FtpWebRequest
            Dim fileStream As Stream
            Dim ftpFileResponse As FtpWebResponse

            reqstr = DirectCast(FtpWebRequest.Create(FtpFileName), FtpWebRequest)

            reqstr.Method = WebRequestMethods.Ftp.UploadFile
            reqstr.Credentials = New NetworkCredential(ftpUserName, ftpPassword)
            reqstr.UsePassive = True
            reqstr.UseBinary = True
            reqstr.KeepAlive = False
            ' ContentLength is set from the byte count before the request stream is opened.
            reqstr.ContentLength = SourceFile.Length

            fileStream = reqstr.GetRequestStream()
            ' The Using block closes the request stream. That must happen before GetResponse, so
            ' the upload is complete when the server's reply is read.
            Using fileStream
                fileStream.Write(SourceFile, 0, SourceFile.Length)
            End Using
            ftpFileResponse = DirectCast(reqstr.GetResponse(), FtpWebResponse)
            ftpFileResponse.Close()
            Return True

        Catch ex As WebException
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")

            Throw

        Finally
        End Try
    End Function

    ''' <summary>
    ''' Page method that saves CommonStyle as the common style of PageType. Flag is "1" only when
    ''' the BLL reports success. A blank or whitespace page type, a False from the BLL, or any
    ''' exception gives "0". A Nothing PageType throws on Trim inside the Try, so it also yields
    ''' "0".
    ''' </summary>
    <WebMethod()> _
    Public Shared Function SavePageCommonStyle(ByVal PageType As String, ByVal CommonStyle As String) As Dictionary(Of String, String)
        Dim _genFun As New GenFunction
        Dim _savePageCommonStyle As New Dictionary(Of String, String)
        Try

            Dim bll As EMRIPDynamicPageGenerationMasterBLL = New EMRIPDynamicPageGenerationMasterBLL
            If PageType.Trim.Length > 0 Then
                If bll.SaveCommonStyleForPage(PageType, CommonStyle) Then
                    _savePageCommonStyle.Add("Flag", "1")
                Else
                    _savePageCommonStyle.Add("Flag", "0")
                End If
            Else
                _savePageCommonStyle.Add("Flag", "0")
            End If
            Return _savePageCommonStyle
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            _savePageCommonStyle.Add("Flag", "0")
            Return _savePageCommonStyle
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the designer for the current page type. Failures are only logged; no message is
    ''' shown.
    ''' </summary>
    Protected Sub btnreloadobjects_ServerClick(sender As Object, e As System.EventArgs) Handles btnreloadobjects.ServerClick
        Try
            'Create page and save temp page, assign default id for page and objects
            CreatePageFor(hdnPageType.Value)
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub
    ''' <summary>
    ''' Sends the current form as a downloadable XML file. The two checkboxes decide whether image
    ''' data and templates go into the export. An empty string from ExportFormAsXml is treated as
    ''' failure.
    ''' </summary>
    Protected Sub btnExportXMLData_ServerClick(sender As Object, e As System.EventArgs) Handles btnExportXMLData.ServerClick


        Dim blnIsExportImages As Boolean = True
        Dim blnIsExportTemplates As Boolean = True
        If Len(hdnPageType.Value) > 0 Then

            If ckhexpimg.Checked Then
                blnIsExportImages = True
            Else
                blnIsExportImages = False
            End If


            If chkexptemplates.Checked Then
                blnIsExportTemplates = True
            Else
                blnIsExportTemplates = False
            End If


            Dim strxml As String = ExportFormAsXml(hdnPageType.Value, blnIsExportImages, blnIsExportTemplates)
            If strxml = "" Then
                _genFun.RunScript(Me, "ShowError('Error','Error in exporting form');", False)
                Exit Sub
            End If
            ' ClearContent drops any page output already buffered, so the download holds only the
            ' XML. Response.End stops the rest of the page from rendering. The file name is
            ' txtpagename plus ".xml".
            Response.ClearContent()
            Response.ContentType = "application/xml"
            Response.AddHeader("content-disposition", "attachment;filename=" & txtpagename.Value & ".xml")
            Response.Write(strxml)
            Response.End()

        Else
            _genFun.RunScript(Me, "ShowError('Info','No form selected for export');", False)

        End If

    End Sub
    ''' <summary>
    ''' Builds the export document for FormId. It has a SysatroDynamicForm root holding the form
    ''' name, form type and the two export flags, then a Controls element with one Control per tree
    ''' row, and a Templates element when templates are kept. Returns "" on any exception. With no
    ''' tree rows the root is never created, so the result is "" either way: an empty document, or a
    ''' failed append to the missing root when the templates flag is still True.
    ''' </summary>
    Private Function ExportFormAsXml(FormId As String, IsExportImages As Boolean, IsExportTemplates As Boolean) As String
        Dim _bllGenerator As New EMRIPDynamicPageGenerationMasterBLL
        Dim dtdoc As DataTable
        Dim doc As New XmlDocument
        Dim _hcasetting As HospitalSettingsDto
        Dim _bllsetting As New SettingsBLL
        Dim _bllEMRItem As New EMRItemBLL
        Dim oNode As XmlNode
        Dim strCtrlSlnos As String = ""
        Dim dtTemplates As New DataTable
        Try
            'load master page id and its sub objects and their objects recursively
            _hcasetting = _bllsetting.GetHospitalSettings()
            dtdoc = _bllGenerator.GenerateTreeForType(FormId)

            If dtdoc.Rows.Count > 0 Then

                If IsExportTemplates = True Then

                    ' Collects the keys whose templates are fetched, as a quoted, comma-separated
                    ' list. TEXTAREA, DROPDOWNFREETEXT and CHECKTEXTBOX each add
                    ' 'EDNSLNO_<serial>'. DBLTEXTAREA adds two keys, the second with the suffix
                    ' _1. Serial 12 as TEXTAREA and 15 as DBLTEXTAREA give
                    ' 'EDNSLNO_12','EDNSLNO_15','EDNSLNO_15_1' once the trailing comma is cut.
                    Dim rows() As DataRow = dtdoc.Select()
                    For Each Item As DataRow In rows
                        Dim controlType As Object
                        ' Appending "" turns a DBNull column into an empty string, so the
                        ' comparisons below work.
                        controlType = Item("EDC_CONTROLTYPE") & ""
                        If (controlType = "TEXTAREA" OrElse controlType = "DROPDOWNFREETEXT" OrElse controlType = "CHECKTEXTBOX") Then
                            strCtrlSlnos = strCtrlSlnos & "'" & "EDNSLNO_" & Item("EDN_SLNO") & "',"
                        ElseIf controlType = "DBLTEXTAREA" Then
                            strCtrlSlnos = strCtrlSlnos & "'" & "EDNSLNO_" & Item("EDN_SLNO") & "'" & "," & "'" & "EDNSLNO_" & Item("EDN_SLNO") & "_1" & "',"
                        End If
                    Next

                    If Not String.IsNullOrEmpty(strCtrlSlnos) Then
                        strCtrlSlnos = strCtrlSlnos.Substring(0, strCtrlSlnos.Length - 1)
                        dtTemplates = _bllEMRItem.GetTemplatesByType(strCtrlSlnos)
                        ' If no templates match, the flag is turned off, so the header says False
                        ' and no Templates element is written.
                        If dtTemplates.Rows.Count = 0 Then
                            IsExportTemplates = False
                        End If
                    Else
                        IsExportTemplates = False
                    End If

                End If

                ' The header flags are written after the template check, so ExportTemplates shows
                ' whether templates are actually included.
                oNode = doc.CreateElement("SysatroDynamicForm")
                doc.AppendChild(oNode)

                oNode = doc.CreateElement("FormName")
                ' Form name and type come from the first tree row only.
                oNode.InnerText = dtdoc.Rows(0)("EDC_REPKEY") & ""
                doc.SelectNodes("/SysatroDynamicForm")(0).AppendChild(oNode)

                oNode = doc.CreateElement("FormType")
                oNode.InnerText = dtdoc.Rows(0)("EMC_TYPE") & ""
                doc.SelectNodes("/SysatroDynamicForm")(0).AppendChild(oNode)

                oNode = doc.CreateElement("ExportImages")
                ' CStr on a Boolean gives "True" or "False".
                oNode.InnerText = CStr(IsExportImages)
                doc.SelectNodes("/SysatroDynamicForm")(0).AppendChild(oNode)

                oNode = doc.CreateElement("ExportTemplates")
                oNode.InnerText = CStr(IsExportTemplates)
                doc.SelectNodes("/SysatroDynamicForm")(0).AppendChild(oNode)

                oNode = doc.CreateElement("Controls")
                doc.SelectNodes("/SysatroDynamicForm")(0).AppendChild(oNode)

                Dim childOnode As XmlNode
                For Each item As DataRow In dtdoc.Select()
                    childOnode = doc.CreateElement("Control")
                    oNode = doc.CreateElement("SerialNo")
                    oNode.InnerText = item("EDN_SLNO") & ""
                    childOnode.AppendChild(oNode)
                    oNode = doc.CreateElement("Description")
                    oNode.InnerText = item("EDC_DESC") & ""
                    childOnode.AppendChild(oNode)
                    oNode = doc.CreateElement("IsActive")
                    oNode.InnerText = item("EDN_ACTIVE") & ""
                    childOnode.AppendChild(oNode)
                    oNode = doc.CreateElement("Order")
                    oNode.InnerText = item("EDN_ORDER") & ""
                    childOnode.AppendChild(oNode)
                    oNode = doc.CreateElement("ParentControl")
                    oNode.InnerText = item("EDN_PARENTSLNO") & ""
                    childOnode.AppendChild(oNode)
                    oNode = doc.CreateElement("ControlType")
                    oNode.InnerText = item("EDC_CONTROLTYPE") & ""
                    childOnode.AppendChild(oNode)

                    oNode = doc.CreateElement("ControlData")

                    ' For IMAGE and IMAGEEDITOR with image export on, ControlData holds what
                    ' GetImageDataAsBase64 returns for the path WebImagePath/<stored data>,
                    ' instead of the stored reference. Every other case copies the stored data as
                    ' it is.
                    Select Case item("EDC_CONTROLTYPE") & ""
                        Case "IMAGE", "IMAGEEDITOR"
                            If IsExportImages = True Then
                                oNode.InnerText = GetImageDataAsBase64(_hcasetting.WebImagePath & "/" & item("EDC_CONTROLDATA") & "")
                            Else
                                oNode.InnerText = item("EDC_CONTROLDATA") & ""
                            End If
                        Case Else
                            oNode.InnerText = item("EDC_CONTROLDATA") & ""
                    End Select

                    childOnode.AppendChild(oNode)
                    oNode = doc.CreateElement("ControlStyle")
                    oNode.InnerText = item("EDC_CONTROLSTYLE") & ""
                    childOnode.AppendChild(oNode)
                    oNode = doc.CreateElement("ControlLevel")
                    oNode.InnerText = item("LEVEL") & ""
                    childOnode.AppendChild(oNode)
                    oNode = doc.CreateElement("IsMandatory")
                    oNode.InnerText = item("EDC_MANDATORY") & ""
                    childOnode.AppendChild(oNode)
                    oNode = doc.CreateElement("ControlScript")
                    oNode.InnerText = item("EDC_CONTROLSCRIPT") & ""
                    childOnode.AppendChild(oNode)
                    ' Controls are appended in the order that dtdoc.Select() returns the rows.
                    doc.SelectNodes("/SysatroDynamicForm/Controls")(0).AppendChild(childOnode)
                Next

            End If

            If IsExportTemplates = True Then

                oNode = doc.CreateElement("Templates")
                doc.SelectSingleNode("/SysatroDynamicForm").AppendChild(oNode)
                Dim tpChildOnode As XmlNode

                ' Each template row contributes only its TMC_TYPE and TMC_DESC values.
                For Each row As DataRow In dtTemplates.Select()
                    tpChildOnode = doc.CreateElement("Template")
                    oNode = doc.CreateElement("TemplateType")
                    oNode.InnerText = row("TMC_TYPE") & ""
                    tpChildOnode.AppendChild(oNode)
                    oNode = doc.CreateElement("TemplateDesc")
                    oNode.InnerText = row("TMC_DESC") & ""
                    tpChildOnode.AppendChild(oNode)
                    doc.SelectNodes("/SysatroDynamicForm/Templates")(0).AppendChild(tpChildOnode)

                Next

            End If

            ' The document is serialized through an XmlTextWriter into a StringWriter and returned
            ' as text.
            Dim sw As New StringWriter
            Dim writer As New XmlTextWriter(sw)
            doc.WriteTo(writer)

            Return sw.ToString()
        Catch ex As Exception
            ' The empty string is the failure signal that btnExportXMLData_ServerClick checks.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return ""
        End Try
    End Function

End Class
