Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <Global.System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class emr_emripdynamicpagegenerationmaster_aspx
        Inherits Global.EMR_EMRIPDynamicPageGenerationMaster

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/EMR/EMRIPDynamicPageGenerationMaster.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies As String() = New String(1) {}
                dependencies(0) = "~/EMR/EMRIPDynamicPageGenerationMaster.aspx"
                dependencies(1) = "~/EMR/EMRIPDynamicPageGenerationMaster.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim __ctrl As New HtmlTitle()
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim __ctrl As New HtmlLink()
            __ctrl.Href = "../css/EMRStyle.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim __ctrl As New HtmlLink()
            __ctrl.Href = "../css/EMRPatientRecord.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim __ctrl As New HtmlLink()
            __ctrl.Href = "../css/NSStyle.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim __ctrl As New HtmlLink()
            __ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim __ctrl As New HtmlLink()
            __ctrl.Href = "../CSS/jquery.datetimepicker.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlLink
            Dim __ctrl As New HtmlLink()
            __ctrl.Href = "../CSS/jquery-DT-pagination.css"
            CType(__ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim __ctrl As New HtmlHead("head")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.__BuildControl__control3())
            __parser.AddParsedSubObject(Me.__BuildControl__control4())
            __parser.AddParsedSubObject(Me.__BuildControl__control5())
            __parser.AddParsedSubObject(Me.__BuildControl__control6())
            __parser.AddParsedSubObject(Me.__BuildControl__control7())
            __parser.AddParsedSubObject(Me.__BuildControl__control8())
            __parser.AddParsedSubObject(Me.__BuildControl__control9())
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control2))
            Return __ctrl
        End Function

        Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            parameterContainer.Controls(5).RenderControl(__w)
            parameterContainer.Controls(6).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 0, 85127, True)
            __w.Write(sAllowedTypes)
            Me.WriteUTF8ResourceString(__w, 85127, 22247, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim __ctrl As New ScriptManager()
            Me.ScriptManager1 = __ctrl
            __ctrl.ID = "ScriptManager1"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"" style=""top: 4px"">" & vbCrLf & "                    Working...Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim __ctrl As New UpdateProgress()
            Me.divLoadMessage = __ctrl
            __ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
            __ctrl.ID = "divLoadMessage"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlstlCustom() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("style")
            Me.stlCustom = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            __ctrl.ID = "stlCustom"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlckhexpimg() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.ckhexpimg = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "ckhexpimg"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkexptemplates() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.chkexptemplates = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkexptemplates"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnExportXMLData() As HtmlInputButton
            Dim __ctrl As New HtmlInputButton()
            Me.btnExportXMLData = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnExportXMLData"
            __ctrl.Value = "Export"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivExportXML() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.divExportXML = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divExportXML"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "position: fixed; color: Black; height: 125px; width: 470px; border: 1px solid rgb(136, 85, 85); background-color: rgb(241, 241, 241); z-index: 101; padding: 3px; display: none;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(107374, 881, True))
            __parser.AddParsedSubObject(Me.__BuildControlckhexpimg())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr>" & vbCrLf & "                                <td>Export Templates</td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlchkexptemplates())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                        <input type=""button"" id=""btnCloseExportXMLDiv"" value=""Close"" class=""NewButton"" />" & vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlbtnExportXMLData())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtCommonStyles() As HtmlTextArea
            Dim __ctrl As New HtmlTextArea()
            Me.txtCommonStyles = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("maxlength", "1000")
            __ctrl.ID = "txtCommonStyles"
            __ctrl.Name = "txtCommonStyles"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivCommonStyle() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.divCommonStyle = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divCommonStyle"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "position: fixed; color: Black; height: 334px; width: 470px; display: none; border: 1px solid rgb(136, 85, 85); background-color: rgb(241, 241, 241); padding: 3px; z-index: 101;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(108255, 609, True))
            __parser.AddParsedSubObject(Me.__BuildControltxtCommonStyles())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <input type=""button"" id=""btnCloseCustomStyle"" value=""Close"" class=""NewButton"" />" & vbCrLf & "                        <input type=""button"" id=""btnSaveCustomStyle"" value=""Save"" class=""NewButton"" />" & vbCrLf & "                    "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtCommonScript() As HtmlTextArea
            Dim __ctrl As New HtmlTextArea()
            Me.txtCommonScript = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("maxlength", "1000")
            __ctrl.ID = "txtCommonScript"
            __ctrl.Name = "txtCommonScript"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidCommonScript() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hidCommonScript = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidCommonScript"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivCommonScript() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.divCommonScript = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divCommonScript"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "position: fixed; color: Black; height: 334px; width: 470px; display: none; border: 1px solid rgb(136, 85, 85); background-color: rgb(241, 241, 241); padding: 3px; z-index: 101;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(108864, 610, True))
            __parser.AddParsedSubObject(Me.__BuildControltxtCommonScript())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlhidCommonScript())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <input type=""button"" id=""btnCloseCustomScript"" value=""Close"" class=""NewButton"" />" & vbCrLf & "                        <input type=""button"" id=""btnSaveCustomScript"" value=""Save"" class=""NewButton"" />" & vbCrLf & "                    "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidSelEdSlno() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hidSelEdSlno = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidSelEdSlno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtItemScript() As HtmlTextArea
            Dim __ctrl As New HtmlTextArea()
            Me.txtItemScript = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("maxlength", "1000")
            __ctrl.ID = "txtItemScript"
            __ctrl.Name = "txtScripts"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 3px")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtItemPreviousScript() As HtmlTextArea
            Dim __ctrl As New HtmlTextArea()
            Me.txtItemPreviousScript = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("maxlength", "1000")
            __ctrl.ID = "txtItemPreviousScript"
            __ctrl.Name = "txtScripts"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 3px")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivScripts() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.divScripts = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divScripts"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "position: fixed; color: Black; height: 517px; width: 634px; display: none; border: 1px solid rgb(136, 85, 85); background-color: rgb(241, 241, 241); padding: 3px; z-index: 101;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlhidSelEdSlno())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(109474, 3642, True))
            __parser.AddParsedSubObject(Me.__BuildControltxtItemScript())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(113116, 333, True))
            __parser.AddParsedSubObject(Me.__BuildControltxtItemPreviousScript())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <input type=""button"" id=""btnCloseScriptDiv"" value=""Close"" class=""NewButton"" style="""" />" & vbCrLf & "                        <input type=""button"" id=""btnSaveScript"" value=""Save"" class=""NewButton"" />" & vbCrLf & "                    "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlrdoOpList() As RadioButton
            Dim __ctrl As New RadioButton()
            Me.rdoOpList = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "rdoOpList"
            __ctrl.GroupName = "DynList"
            __ctrl.AutoPostBack = True
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlrdoIpList() As RadioButton
            Dim __ctrl As New RadioButton()
            Me.rdoIpList = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "rdoIpList"
            __ctrl.GroupName = "DynList"
            __ctrl.AutoPostBack = True
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlrdoOtherList() As RadioButton
            Dim __ctrl As New RadioButton()
            Me.rdoOtherList = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "rdoOtherList"
            __ctrl.GroupName = "DynList"
            __ctrl.AutoPostBack = True
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(113449, 481, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As Button
            Dim __ctrl As New Button()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "ListDynamicPageButton NewButton")
            __ctrl.CommandName = "GetRowEntry"
            __ctrl.ID = "ExtrBtnEdit"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control14
            Return __ctrl
        End Function

        Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As Button = CType(sender, Button)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            CType(target, IAttributeAccessor).SetAttribute("data-pagetype", System.Convert.ToString(container.DataItem("PageType"), System.Globalization.CultureInfo.CurrentCulture))
            CType(target, IAttributeAccessor).SetAttribute("data-pagelabel", System.Convert.ToString(container.DataItem("PageLabel"), System.Globalization.CultureInfo.CurrentCulture))
            target.Text = System.Convert.ToString(container.DataItem("PageLabel"), System.Globalization.CultureInfo.CurrentCulture)
            CType(target, IAttributeAccessor).SetAttribute("data-ipop", System.Convert.ToString(container.DataItem("IPOP"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
            __parser.AddParsedSubObject(Me.__BuildControl__control14())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </table>" & vbCrLf & "                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlrptrShowAllMasterPageList() As Repeater
            Dim __ctrl As New Repeater()
            Me.rptrShowAllMasterPageList = __ctrl
            __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control12))
            __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control13))
            __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control15))
            __ctrl.ID = "rptrShowAllMasterPageList"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv_prevList() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.div_prevList = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "div_prevList"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "position: fixed; color: Black; display: none; height: 470px; width: 470px;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(113930, 751, True))
            __parser.AddParsedSubObject(Me.__BuildControlrdoOpList())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <label for=""rdoOpList"">" & vbCrLf & "                                    OP</label>" & vbCrLf & "                                "))
            __parser.AddParsedSubObject(Me.__BuildControlrdoIpList())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <label for=""rdoIpList"">" & vbCrLf & "                                    IP</label>" & vbCrLf & "                                "))
            __parser.AddParsedSubObject(Me.__BuildControlrdoOtherList())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <label for=""rdoOtherList"">" & vbCrLf & "                                    Other</label>" & vbCrLf & "                            </div>" & vbCrLf & "                            "))
            __parser.AddParsedSubObject(Me.__BuildControlrptrShowAllMasterPageList())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <input type=""button"" id=""btnCloseViewPage"" class=""NewButton"" style=""width: 110px; height: 30px;"" />" & vbCrLf & "                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtpagename() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            Me.txtpagename = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtpagename"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 250px;")
            __ctrl.Disabled = True
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv_ChangeSettings() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.div_ChangeSettings = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "div_ChangeSettings"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: -30px; width: 425px; margin-left: 400px;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(114681, 375, True))
            __parser.AddParsedSubObject(Me.__BuildControltxtpagename())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(115056, 893, True))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlradNewForm() As HtmlInputRadioButton
            Dim __ctrl As New HtmlInputRadioButton()
            Me.radNewForm = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            __ctrl.Name = "pagetype"
            __ctrl.ID = "radNewForm"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlradUplForm() As HtmlInputRadioButton
            Dim __ctrl As New HtmlInputRadioButton()
            Me.radUplForm = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            __ctrl.Name = "pagetype"
            __ctrl.ID = "radUplForm"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPageLabel() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            Me.txtPageLabel = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "txtPageLabel"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 300px; height: 20px;")
            __ctrl.MaxLength = 40
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("pasteable", "True")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlfileupXML() As FileUpload
            Dim __ctrl As New FileUpload()
            Me.fileupXML = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.CssClass = "Mandatory"
            __ctrl.ID = "fileupXML"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "display: none; width: 162px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onChange", "CheckFileValidation(this);")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtXMLPageName() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            Me.txtXMLPageName = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "txtXMLPageName"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 210px; height: 20px;")
            __ctrl.MaxLength = 40
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "")
            CType(__ctrl, IAttributeAccessor).SetAttribute("pasteable", "True")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlrdoOp() As RadioButton
            Dim __ctrl As New RadioButton()
            Me.rdoOp = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "rdoOp"
            __ctrl.GroupName = "newpage"
            __ctrl.AutoPostBack = False
            AddHandler __ctrl.CheckedChanged, AddressOf Me.ModuleOrTypeCheckedChanged
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlrdoIp() As RadioButton
            Dim __ctrl As New RadioButton()
            Me.rdoIp = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "rdoIp"
            __ctrl.GroupName = "newpage"
            __ctrl.AutoPostBack = False
            AddHandler __ctrl.CheckedChanged, AddressOf Me.ModuleOrTypeCheckedChanged
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlrdoOther() As RadioButton
            Dim __ctrl As New RadioButton()
            Me.rdoOther = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "rdoOther"
            __ctrl.GroupName = "newpage"
            __ctrl.AutoPostBack = False
            AddHandler __ctrl.CheckedChanged, AddressOf Me.ModuleOrTypeCheckedChanged
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "CR"
            __ctrl.Text = "Care Desk"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "WE"
            __ctrl.Text = "EMR"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "CA"
            __ctrl.Text = "Casualty"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "DL"
            __ctrl.Text = "Dialysis"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "TH"
            __ctrl.Text = "Theatre"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "PF"
            __ctrl.Text = "Patient Feedback"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlselModuleOp() As HtmlSelect
            Dim __ctrl As New HtmlSelect()
            Me.selModuleOp = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "selModuleOp"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.__BuildControl__control16())
            __parser.AddParsedSubObject(Me.__BuildControl__control17())
            __parser.AddParsedSubObject(Me.__BuildControl__control18())
            __parser.AddParsedSubObject(Me.__BuildControl__control19())
            __parser.AddParsedSubObject(Me.__BuildControl__control20())
            __parser.AddParsedSubObject(Me.__BuildControl__control21())
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "NS"
            __ctrl.Text = "Nursing Station"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "WI"
            __ctrl.Text = "EMR"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "DL"
            __ctrl.Text = "Dialysis"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "TH"
            __ctrl.Text = "Theatre"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "DT"
            __ctrl.Text = "Dietary"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "PF"
            __ctrl.Text = "Patient Feedback"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlselModuleIp() As HtmlSelect
            Dim __ctrl As New HtmlSelect()
            Me.selModuleIp = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "selModuleIp"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.__BuildControl__control22())
            __parser.AddParsedSubObject(Me.__BuildControl__control23())
            __parser.AddParsedSubObject(Me.__BuildControl__control24())
            __parser.AddParsedSubObject(Me.__BuildControl__control25())
            __parser.AddParsedSubObject(Me.__BuildControl__control26())
            __parser.AddParsedSubObject(Me.__BuildControl__control27())
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "AV"
            __ctrl.Text = "Ayurveda"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "BB"
            __ctrl.Text = "Blood Bank"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "CD"
            __ctrl.Text = "CSSD"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "DT"
            __ctrl.Text = "Dietary"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "WP"
            __ctrl.Text = "CAS"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "FD"
            __ctrl.Text = "Front Desk"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "IN"
            __ctrl.Text = "Insurance"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "OP"
            __ctrl.Text = "Out Patient"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "PA"
            __ctrl.Text = "Patient Assessment"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "PF"
            __ctrl.Text = "Patient Feedback"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "PT"
            __ctrl.Text = "Physiotherapy "
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "CL"
            __ctrl.Text = "Collection"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "IT"
            __ctrl.Text = "Internal Indent"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "BL"
            __ctrl.Text = "Lab - General Billing"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "PB"
            __ctrl.Text = "Pharmacy Billing"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "PS"
            __ctrl.Text = "Store"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "LR"
            __ctrl.Text = "Lab Result"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "RD"
            __ctrl.Text = "Radiology"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "CR"
            __ctrl.Text = "Care Desk"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "DL"
            __ctrl.Text = "Dialysis"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "TH"
            __ctrl.Text = "Theatre"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "WP"
            __ctrl.Text = "CAS"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control50() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "CA"
            __ctrl.Text = "Casualty"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "WI"
            __ctrl.Text = "EMR IP"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control52() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "WE"
            __ctrl.Text = "EMR OP"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "MD"
            __ctrl.Text = "MRD"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control54() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "DS"
            __ctrl.Text = "Discharge Summary"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control55() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "IP"
            __ctrl.Text = "In Patient"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control56() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "NS"
            __ctrl.Text = "Nursing Station"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control57() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "HK"
            __ctrl.Text = "House Keeping"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control58() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "LD"
            __ctrl.Text = "Linen and Laundry"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control59() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "PF"
            __ctrl.Text = "Patient Feedback"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlselModuleOther() As HtmlSelect
            Dim __ctrl As New HtmlSelect()
            Me.selModuleOther = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "selModuleOther"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.__BuildControl__control28())
            __parser.AddParsedSubObject(Me.__BuildControl__control29())
            __parser.AddParsedSubObject(Me.__BuildControl__control30())
            __parser.AddParsedSubObject(Me.__BuildControl__control31())
            __parser.AddParsedSubObject(Me.__BuildControl__control32())
            __parser.AddParsedSubObject(Me.__BuildControl__control33())
            __parser.AddParsedSubObject(Me.__BuildControl__control34())
            __parser.AddParsedSubObject(Me.__BuildControl__control35())
            __parser.AddParsedSubObject(Me.__BuildControl__control36())
            __parser.AddParsedSubObject(Me.__BuildControl__control37())
            __parser.AddParsedSubObject(Me.__BuildControl__control38())
            __parser.AddParsedSubObject(Me.__BuildControl__control39())
            __parser.AddParsedSubObject(Me.__BuildControl__control40())
            __parser.AddParsedSubObject(Me.__BuildControl__control41())
            __parser.AddParsedSubObject(Me.__BuildControl__control42())
            __parser.AddParsedSubObject(Me.__BuildControl__control43())
            __parser.AddParsedSubObject(Me.__BuildControl__control44())
            __parser.AddParsedSubObject(Me.__BuildControl__control45())
            __parser.AddParsedSubObject(Me.__BuildControl__control46())
            __parser.AddParsedSubObject(Me.__BuildControl__control47())
            __parser.AddParsedSubObject(Me.__BuildControl__control48())
            __parser.AddParsedSubObject(Me.__BuildControl__control49())
            __parser.AddParsedSubObject(Me.__BuildControl__control50())
            __parser.AddParsedSubObject(Me.__BuildControl__control51())
            __parser.AddParsedSubObject(Me.__BuildControl__control52())
            __parser.AddParsedSubObject(Me.__BuildControl__control53())
            __parser.AddParsedSubObject(Me.__BuildControl__control54())
            __parser.AddParsedSubObject(Me.__BuildControl__control55())
            __parser.AddParsedSubObject(Me.__BuildControl__control56())
            __parser.AddParsedSubObject(Me.__BuildControl__control57())
            __parser.AddParsedSubObject(Me.__BuildControl__control58())
            __parser.AddParsedSubObject(Me.__BuildControl__control59())
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlrdoSetToSub() As HtmlInputRadioButton
            Dim __ctrl As New HtmlInputRadioButton()
            Me.rdoSetToSub = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            __ctrl.ID = "rdoSetToSub"
            __ctrl.Name = "setosub"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlrdoNewGroup() As HtmlInputRadioButton
            Dim __ctrl As New HtmlInputRadioButton()
            Me.rdoNewGroup = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            __ctrl.ID = "rdoNewGroup"
            __ctrl.Name = "setosub"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control60() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "--Select"
            __ctrl.Text = "--Select--"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSelSubMenu() As HtmlSelect
            Dim __ctrl As New HtmlSelect()
            Me.SelSubMenu = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            __ctrl.ID = "SelSubMenu"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 23px; width: 310px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onchange", "Test();")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.__BuildControl__control60())
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidSubMenu() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hidSubMenu = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidSubMenu"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control61() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "Consultation"
            __ctrl.Text = "Consultation"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control62() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "NurseAssessment"
            __ctrl.Text = "Nurse Assessment"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control63() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "PreOperation"
            __ctrl.Text = "Pre Operation"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control64() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "PostOperation"
            __ctrl.Text = "Post Operation"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control65() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "Other"
            __ctrl.Text = "Other"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSelPageAction() As HtmlSelect
            Dim __ctrl As New HtmlSelect()
            Me.SelPageAction = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            __ctrl.ID = "SelPageAction"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "float: left;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.__BuildControl__control61())
            __parser.AddParsedSubObject(Me.__BuildControl__control62())
            __parser.AddParsedSubObject(Me.__BuildControl__control63())
            __parser.AddParsedSubObject(Me.__BuildControl__control64())
            __parser.AddParsedSubObject(Me.__BuildControl__control65())
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControloptPageActionType() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.optPageActionType = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "optPageActionType"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkTemplateType() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.chkTemplateType = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkTemplateType"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSelPriorPage() As HtmlSelect
            Dim __ctrl As New HtmlSelect()
            Me.SelPriorPage = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "SelPriorPage"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 310px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPriorPage() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hidPriorPage = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPriorPage"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkMaximisePage() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.chkMaximisePage = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkMaximisePage"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtndialogclose() As HtmlInputButton
            Dim __ctrl As New HtmlInputButton()
            Me.btndialogclose = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "btndialogclose"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 80px; margin-left: 10px; float: right; margin-right: 12px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Value = "Close"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtNew() As HtmlInputButton
            Dim __ctrl As New HtmlInputButton()
            Me.btNew = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "btNew"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 80px; float: right;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Value = "Create Page"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnUploadXMl() As HtmlInputButton
            Dim __ctrl As New HtmlInputButton()
            Me.btnUploadXMl = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "btnUploadXMl"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 80px; float: right; display: none;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Value = "Import"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPageType() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hdnPageType = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnPageType"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnParentID() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hdnParentID = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnParentID"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnEdnSlno() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hdnEdnSlno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnEdnSlno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnEdnOrder() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hdnEdnOrder = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnEdnOrder"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnEditOn() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hdnEditOn = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnEditOn"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPageForIPOP() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hdnPageForIPOP = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnPageForIPOP"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnhttppath() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hdnhttppath = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnhttppath"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnCurObjectId() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hdnCurObjectId = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnCurObjectId"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnInsertAction() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hdnInsertAction = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnInsertAction"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnParentForm() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hdnParentForm = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnParentForm"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtControlLabel() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            Me.txtControlLabel = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtControlLabel"
            __ctrl.MaxLength = 75
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 700px")
            CType(__ctrl, IAttributeAccessor).SetAttribute("pasteable", "True")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimgControlLink() As HtmlImage
            Dim __ctrl As New HtmlImage()
            Me.imgControlLink = __ctrl
            __ctrl.Src = "../img/Link-icon.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            __ctrl.ID = "imgControlLink"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 16px; height: 16px; margin-top: 0px; margin-left: 20px; position: absolute; padding: 0px; float: right; display: none;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnTemplateId() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hdnTemplateId = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnTemplateId"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control66() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "btnCheckBox"
            __ctrl.Text = "BUTTON CHECK BOX"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control67() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "checkbox"
            __ctrl.Text = "CHECK BOX"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control68() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "CheckTextBox"
            __ctrl.Text = "CHECK TEXT BOX"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control69() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "dttxtbox"
            __ctrl.Text = "DATE TEXT"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control70() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "freetextbox"
            __ctrl.Text = "FREE TEXT"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control71() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "dblfreetextbox"
            __ctrl.Text = "DOUBLE FREE TEXT"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control72() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "numtxtbox"
            __ctrl.Text = "NUMERIC TEXT"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control73() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "newdiv"
            __ctrl.Text = "NEW DIVISION"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control74() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "option"
            __ctrl.Text = "OPTION"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control75() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "ddlist"
            __ctrl.Text = "OPTION LIST"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control76() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "ddlistfreetext"
            __ctrl.Text = "OPTION LIST,FREE TEXT"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control77() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "subbox"
            __ctrl.Text = "SUB BOX"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control78() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "txtbox"
            __ctrl.Text = "TEXT"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control79() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "txtddlist"
            __ctrl.Text = "TEXT, OPTION LIST"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control80() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "radbtnlist"
            __ctrl.Text = "RADIO BUTTON LIST"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control81() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "chkboxlist"
            __ctrl.Text = "CHECK BOX LIST"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control82() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "seperator"
            __ctrl.Text = "SEPERATOR"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control83() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "predefinedobject"
            __ctrl.Text = "PRE-DEFINED OBJECT"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control84() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "webpage"
            __ctrl.Text = "WEB PAGE"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control85() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "image"
            __ctrl.Text = "IMAGE"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control86() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "imageeditor"
            __ctrl.Text = "IMAGE EDITOR"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control87() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "imagedraw"
            __ctrl.Text = "IMAGE DRAW"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control88() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "priorformcontrol"
            __ctrl.Text = "PRIOR FORM CONTROL"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control89() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "label"
            __ctrl.Text = "LABEL"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlOptControlType() As HtmlSelect
            Dim __ctrl As New HtmlSelect()
            Me.OptControlType = __ctrl
            __ctrl.ID = "OptControlType"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 710px")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.__BuildControl__control66())
            __parser.AddParsedSubObject(Me.__BuildControl__control67())
            __parser.AddParsedSubObject(Me.__BuildControl__control68())
            __parser.AddParsedSubObject(Me.__BuildControl__control69())
            __parser.AddParsedSubObject(Me.__BuildControl__control70())
            __parser.AddParsedSubObject(Me.__BuildControl__control71())
            __parser.AddParsedSubObject(Me.__BuildControl__control72())
            __parser.AddParsedSubObject(Me.__BuildControl__control73())
            __parser.AddParsedSubObject(Me.__BuildControl__control74())
            __parser.AddParsedSubObject(Me.__BuildControl__control75())
            __parser.AddParsedSubObject(Me.__BuildControl__control76())
            __parser.AddParsedSubObject(Me.__BuildControl__control77())
            __parser.AddParsedSubObject(Me.__BuildControl__control78())
            __parser.AddParsedSubObject(Me.__BuildControl__control79())
            __parser.AddParsedSubObject(Me.__BuildControl__control80())
            __parser.AddParsedSubObject(Me.__BuildControl__control81())
            __parser.AddParsedSubObject(Me.__BuildControl__control82())
            __parser.AddParsedSubObject(Me.__BuildControl__control83())
            __parser.AddParsedSubObject(Me.__BuildControl__control84())
            __parser.AddParsedSubObject(Me.__BuildControl__control85())
            __parser.AddParsedSubObject(Me.__BuildControl__control86())
            __parser.AddParsedSubObject(Me.__BuildControl__control87())
            __parser.AddParsedSubObject(Me.__BuildControl__control88())
            __parser.AddParsedSubObject(Me.__BuildControl__control89())
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkMandatory() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.chkMandatory = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkMandatory"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblChkmandatory() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("label")
            Me.lblChkmandatory = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("for", "chkMandatory")
            __ctrl.ID = "lblChkmandatory"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    Mandatory" & vbCrLf & "                                                "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv_DefaultLabel() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.div_DefaultLabel = __ctrl
            __ctrl.ID = "div_DefaultLabel"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    Default" & vbCrLf & "                                                "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv_AltDefaultLabel() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.div_AltDefaultLabel = __ctrl
            __ctrl.ID = "div_AltDefaultLabel"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 10px")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv_PredefinedObject() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.div_PredefinedObject = __ctrl
            __ctrl.ID = "div_PredefinedObject"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    Pre-defined Object" & vbCrLf & "                                                "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv_WebPageLabel() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.div_WebPageLabel = __ctrl
            __ctrl.ID = "div_WebPageLabel"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    Web Page" & vbCrLf & "                                                "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv_UploadImage() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.div_UploadImage = __ctrl
            __ctrl.ID = "div_UploadImage"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    Upload Image" & vbCrLf & "                                                "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSelFormControl() As HtmlSelect
            Dim __ctrl As New HtmlSelect()
            Me.SelFormControl = __ctrl
            __ctrl.ID = "SelFormControl"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none;width: 710px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDefaultText() As HtmlTextArea
            Dim __ctrl As New HtmlTextArea()
            Me.txtDefaultText = __ctrl
            __ctrl.ID = "txtDefaultText"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 95%; display: none;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("maxlength", "500")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAltDefaultText() As HtmlTextArea
            Dim __ctrl As New HtmlTextArea()
            Me.txtAltDefaultText = __ctrl
            __ctrl.ID = "txtAltDefaultText"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 95%; margin-top: 5px; display: none;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("maxlength", "500")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblbreak() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("label")
            Me.lblbreak = __ctrl
            __ctrl.ID = "lblbreak"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 65%; display: none;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control90() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "F"
            __ctrl.Text = "False"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control91() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "T"
            __ctrl.Text = "True"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlOptDefaultValue() As HtmlSelect
            Dim __ctrl As New HtmlSelect()
            Me.OptDefaultValue = __ctrl
            __ctrl.ID = "OptDefaultValue"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 96%")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.__BuildControl__control90())
            __parser.AddParsedSubObject(Me.__BuildControl__control91())
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkDispSntnse() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.chkDispSntnse = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkDispSntnse"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control92() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "d/m/Y|h:i:s A"
            __ctrl.Text = "Date and Time - dd/mm/yyyy hh:MM:ss AM/PM"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control93() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "d/m/Y"
            __ctrl.Text = "Date Only (Format - dd/mm/yyyy)"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control94() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "d/m/y"
            __ctrl.Text = "Date Only (Format - dd/mm/yy)"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control95() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "d-m-Y"
            __ctrl.Text = "Date Only (Format - dd-mm-yyyy)"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control96() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "d-m-y"
            __ctrl.Text = "Date Only (Format - dd-mm-yy)"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control97() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "h:i:s a"
            __ctrl.Text = "Time Only (Format- hh:MM:ss am/pm)"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlselDefaultDateFormat() As HtmlSelect
            Dim __ctrl As New HtmlSelect()
            Me.selDefaultDateFormat = __ctrl
            __ctrl.ID = "selDefaultDateFormat"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none; width: 96%")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.__BuildControl__control92())
            __parser.AddParsedSubObject(Me.__BuildControl__control93())
            __parser.AddParsedSubObject(Me.__BuildControl__control94())
            __parser.AddParsedSubObject(Me.__BuildControl__control95())
            __parser.AddParsedSubObject(Me.__BuildControl__control96())
            __parser.AddParsedSubObject(Me.__BuildControl__control97())
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control98() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Patient#]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control99() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[PatientName]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control100() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Age#]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control101() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Gender]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control102() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Date Of Birth]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control103() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Admission Date]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control104() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Ward]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control105() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Marital Status]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control106() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Occupation]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control107() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Religion]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control108() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Mobile]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control109() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Email]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control110() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Address]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control111() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Nationality]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control112() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Insurance]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control113() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Card NO.]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control114() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Policy NO.]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control115() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Deduction]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control116() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Insurance Expiry Date]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control117() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Appointment Time]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control118() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Patient Registered Date]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control119() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Company]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control120() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Visit NO.]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control121() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Emergency Contact]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control122() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Emirates ID]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control123() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Passport NO.]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control124() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Issues Place]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control125() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Passport Expiry Date]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control126() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Hospital Name]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control127() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Hospital Address]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control128() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Hospital Email]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control129() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[DoctorName]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control130() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Qualification]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control131() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Speciality]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control132() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Doctor Registraion No]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control133() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Diagnosis]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control134() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Prescription]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control135() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Vital Signs]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control136() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Allergies]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control137() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Complaints]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control138() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Nurse Notes]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control139() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Doctors Orders]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control140() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Progress Notes]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control141() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Care Plan]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control142() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "[Vitals Anaesthetic Machine]"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSelPredefinedObject() As HtmlSelect
            Dim __ctrl As New HtmlSelect()
            Me.SelPredefinedObject = __ctrl
            __ctrl.ID = "SelPredefinedObject"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none; width: 673px")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.__BuildControl__control98())
            __parser.AddParsedSubObject(Me.__BuildControl__control99())
            __parser.AddParsedSubObject(Me.__BuildControl__control100())
            __parser.AddParsedSubObject(Me.__BuildControl__control101())
            __parser.AddParsedSubObject(Me.__BuildControl__control102())
            __parser.AddParsedSubObject(Me.__BuildControl__control103())
            __parser.AddParsedSubObject(Me.__BuildControl__control104())
            __parser.AddParsedSubObject(Me.__BuildControl__control105())
            __parser.AddParsedSubObject(Me.__BuildControl__control106())
            __parser.AddParsedSubObject(Me.__BuildControl__control107())
            __parser.AddParsedSubObject(Me.__BuildControl__control108())
            __parser.AddParsedSubObject(Me.__BuildControl__control109())
            __parser.AddParsedSubObject(Me.__BuildControl__control110())
            __parser.AddParsedSubObject(Me.__BuildControl__control111())
            __parser.AddParsedSubObject(Me.__BuildControl__control112())
            __parser.AddParsedSubObject(Me.__BuildControl__control113())
            __parser.AddParsedSubObject(Me.__BuildControl__control114())
            __parser.AddParsedSubObject(Me.__BuildControl__control115())
            __parser.AddParsedSubObject(Me.__BuildControl__control116())
            __parser.AddParsedSubObject(Me.__BuildControl__control117())
            __parser.AddParsedSubObject(Me.__BuildControl__control118())
            __parser.AddParsedSubObject(Me.__BuildControl__control119())
            __parser.AddParsedSubObject(Me.__BuildControl__control120())
            __parser.AddParsedSubObject(Me.__BuildControl__control121())
            __parser.AddParsedSubObject(Me.__BuildControl__control122())
            __parser.AddParsedSubObject(Me.__BuildControl__control123())
            __parser.AddParsedSubObject(Me.__BuildControl__control124())
            __parser.AddParsedSubObject(Me.__BuildControl__control125())
            __parser.AddParsedSubObject(Me.__BuildControl__control126())
            __parser.AddParsedSubObject(Me.__BuildControl__control127())
            __parser.AddParsedSubObject(Me.__BuildControl__control128())
            __parser.AddParsedSubObject(Me.__BuildControl__control129())
            __parser.AddParsedSubObject(Me.__BuildControl__control130())
            __parser.AddParsedSubObject(Me.__BuildControl__control131())
            __parser.AddParsedSubObject(Me.__BuildControl__control132())
            __parser.AddParsedSubObject(Me.__BuildControl__control133())
            __parser.AddParsedSubObject(Me.__BuildControl__control134())
            __parser.AddParsedSubObject(Me.__BuildControl__control135())
            __parser.AddParsedSubObject(Me.__BuildControl__control136())
            __parser.AddParsedSubObject(Me.__BuildControl__control137())
            __parser.AddParsedSubObject(Me.__BuildControl__control138())
            __parser.AddParsedSubObject(Me.__BuildControl__control139())
            __parser.AddParsedSubObject(Me.__BuildControl__control140())
            __parser.AddParsedSubObject(Me.__BuildControl__control141())
            __parser.AddParsedSubObject(Me.__BuildControl__control142())
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlselwebpage() As HtmlSelect
            Dim __ctrl As New HtmlSelect()
            Me.selwebpage = __ctrl
            __ctrl.ID = "selwebpage"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none; width: 673px")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlfileup() As FileUpload
            Dim __ctrl As New FileUpload()
            Me.fileup = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "fileup"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onChange", "readURL(this);")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlspfile() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("span")
            Me.spfile = __ctrl
            __ctrl.ID = "spfile"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color: Red; display: none;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtoutputdata() As HtmlTextArea
            Dim __ctrl As New HtmlTextArea()
            Me.txtoutputdata = __ctrl
            __ctrl.ID = "txtoutputdata"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 703px; height: 50px; display: none;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("maxlength", "500")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkcustomstyle() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.chkcustomstyle = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkcustomstyle"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtstyle() As HtmlTextArea
            Dim __ctrl As New HtmlTextArea()
            Me.txtstyle = __ctrl
            __ctrl.ID = "txtstyle"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 703px; height: 170px; font-family: courier new;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("maxlength", "1000")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnAddControl() As Button
            Dim __ctrl As New Button()
            Me.btnAddControl = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btnAddControl"
            __ctrl.CssClass = "NewButton MyButton DisplayNone"
            __ctrl.Text = "Add"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbbtnRemoveControl() As Button
            Dim __ctrl As New Button()
            Me.bbtnRemoveControl = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "bbtnRemoveControl"
            __ctrl.CssClass = "NewButton MyButton"
            __ctrl.Text = "Remove"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnAddChild() As Button
            Dim __ctrl As New Button()
            Me.btnAddChild = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btnAddChild"
            __ctrl.CssClass = "NewButton MyButton"
            __ctrl.Text = "Sub Control"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv_CreateControl() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.div_CreateControl = __ctrl
            __ctrl.ID = "div_CreateControl"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 850px; /*height: 360px; */ color: Black; position: absolute; max-height: 500px; /*left: 15%; top: 13%; */ " & vbCrLf & "                            z-index: 10; border: 1px solid rgb(136, 85, 85); background-color: #f1f1f1;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(115949, 1079, True))
            __parser.AddParsedSubObject(Me.__BuildControltxtControlLabel())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControlimgControlLink())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControlhdnTemplateId())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(117028, 389, True))
            __parser.AddParsedSubObject(Me.__BuildControlOptControlType())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(117417, 362, True))
            __parser.AddParsedSubObject(Me.__BuildControlchkMandatory())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControllblChkmandatory())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(117779, 265, True))
            __parser.AddParsedSubObject(Me.__BuildControldiv_DefaultLabel())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControldiv_AltDefaultLabel())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControldiv_PredefinedObject())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControldiv_WebPageLabel())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControldiv_UploadImage())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControlSelFormControl())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControltxtDefaultText())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControltxtAltDefaultText())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControllblbreak())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControlOptDefaultValue())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                <br />" & vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControlchkDispSntnse())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControlselDefaultDateFormat())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControlSelPredefinedObject())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControlselwebpage())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                <input type=""button"" class=""NewButton"" id=""btnAddObject"" style=""height: 25px; display: none;"" value=""Add"" />" & vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControlfileup())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                <input type=""text"" class=""f"" style=""display: none;"" />" & vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControlspfile())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(118044, 461, True))
            __parser.AddParsedSubObject(Me.__BuildControltxtoutputdata())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(118505, 331, True))
            __parser.AddParsedSubObject(Me.__BuildControlchkcustomstyle())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(118836, 386, True))
            __parser.AddParsedSubObject(Me.__BuildControltxtstyle())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(119222, 442, True))
            __parser.AddParsedSubObject(Me.__BuildControlbtnAddControl())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControlbbtnRemoveControl())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControlbtnAddChild())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    </table>" & vbCrLf & "                                </div>" & vbCrLf & "                            "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control143(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <table style=""width: 100%"" class=""CommonTable"">" & vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control145() As Button
            Dim __ctrl As New Button()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; width: 100%")
            __ctrl.CommandName = "cmdControlEdit"
            __ctrl.CssClass = "NewButton"
            __ctrl.ID = "BtnEdit"
            __ctrl.ToolTip = "Edit Control"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control145
            Return __ctrl
        End Function

        Public Sub __DataBinding__control145(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As Button = CType(sender, Button)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Text = System.Convert.ToString(container.DataItem("CntrlLabel"), System.Globalization.CultureInfo.CurrentCulture)
            CType(target, IAttributeAccessor).SetAttribute("data-ednslno", System.Convert.ToString(container.DataItem("ednslno"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control146() As ImageButton
            Dim __ctrl As New ImageButton()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ImageUrl = "~/img/Rejected.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; width: 16px; height: 16px")
            __ctrl.CommandName = "cmdControlRemove"
            __ctrl.CssClass = "NewButton"
            __ctrl.ID = "BtnRemove"
            __ctrl.ToolTip = "Remove Control"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control146
            Return __ctrl
        End Function

        Public Sub __DataBinding__control146(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            CType(target, IAttributeAccessor).SetAttribute("data-ednslno", System.Convert.ToString(container.DataItem("ednslno"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control144(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <tr>" & vbCrLf & "                                            <td style=""width: 90%"">" & vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControl__control145())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 10%"">" & vbCrLf & "                                                "))
            __parser.AddParsedSubObject(Me.__BuildControl__control146())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control147(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </table>" & vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlrptrTablePageContent() As Repeater
            Dim __ctrl As New Repeater()
            Me.rptrTablePageContent = __ctrl
            __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control143))
            __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control144))
            __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control147))
            __ctrl.ID = "rptrTablePageContent"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv_pageContentTable() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.div_pageContentTable = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "div_pageContentTable"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 20%; border-color: Black; float: left; color: Black;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            __parser.AddParsedSubObject(Me.__BuildControldiv_CreateControl())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <div class=""LGBorder LGShadow"" style=""width: 100%; height: 500px; overflow-y: scroll; display: none"">" & vbCrLf & "                                "))
            __parser.AddParsedSubObject(Me.__BuildControlrptrTablePageContent())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlplsHolderControlDesign() As PlaceHolder
            Dim __ctrl As New PlaceHolder()
            Me.plsHolderControlDesign = __ctrl
            __ctrl.ID = "plsHolderControlDesign"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnMoveUp() As Button
            Dim __ctrl As New Button()
            Me.btnMoveUp = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btnMoveUp"
            __ctrl.Text = "btnMoveUp"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "display: none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnMoveDown() As Button
            Dim __ctrl As New Button()
            Me.btnMoveDown = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btnMoveDown"
            __ctrl.Text = "btnMoveDown"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "display: none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnShowAddCntrl() As Button
            Dim __ctrl As New Button()
            Me.btnShowAddCntrl = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btnShowAddCntrl"
            __ctrl.Text = "btnAddControl"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "display: none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv_pageDesignPlsHolder() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.div_pageDesignPlsHolder = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "div_pageDesignPlsHolder"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow LGBorder")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; box-sizing: border-box; color: Black; height: 450px; overflow: auto; padding: 3px;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <div id=""div"" style=""width: 100%; height: 26px"">" & vbCrLf & "                                "))
            __parser.AddParsedSubObject(Me.__BuildControlplsHolderControlDesign())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            __parser.AddParsedSubObject(Me.__BuildControlbtnMoveUp())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            __parser.AddParsedSubObject(Me.__BuildControlbtnMoveDown())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            __parser.AddParsedSubObject(Me.__BuildControlbtnShowAddCntrl())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control148(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <table class=""CommonTable"" style=""width: 100%; padding: 5px;"">" & vbCrLf & "                            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control150() As DataBoundLiteralControl
            Dim __ctrl As New DataBoundLiteralControl(6, 5)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                <tr class=""LinkListRow"">" & vbCrLf & "                                    <td>" & vbCrLf & "                                        <b>*</b>" & vbCrLf & "                                        <input type=""hidden"" id=""hdnEdnSlno"" value='")
            __ctrl.SetStaticString(1, "' />" & vbCrLf & "                                        <input type=""hidden"" id=""hdnEdcDesc"" value='")
            __ctrl.SetStaticString(2, "' />" & vbCrLf & "                                        <input type=""hidden"" id=""hdnTypeDesc"" value='")
            __ctrl.SetStaticString(3, "' />" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        ")
            __ctrl.SetStaticString(4, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        ")
            __ctrl.SetStaticString(5, vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control150
            Return __ctrl
        End Function

        Public Sub __DataBind__control150(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("EDN_SLNO"), System.Globalization.CultureInfo.CurrentCulture)))
            target.SetDataBoundString(1, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("EDC_DESC"), System.Globalization.CultureInfo.CurrentCulture)))
            target.SetDataBoundString(2, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("TypeDesc"), System.Globalization.CultureInfo.CurrentCulture)))
            target.SetDataBoundString(3, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("EDC_DESC"), System.Globalization.CultureInfo.CurrentCulture)))
            target.SetDataBoundString(4, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("TypeDesc"), System.Globalization.CultureInfo.CurrentCulture)))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control149(ByVal __ctrl As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control150()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(literal)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control151(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </table>" & vbCrLf & "                            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlrptrLinkControlListing() As Repeater
            Dim __ctrl As New Repeater()
            Me.rptrLinkControlListing = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control148))
            __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control149))
            __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control151))
            __ctrl.ID = "rptrLinkControlListing"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimgBtnCallControlAdd() As HtmlInputButton
            Dim __ctrl As New HtmlInputButton()
            Me.imgBtnCallControlAdd = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "imgBtnCallControlAdd"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 125px; height: 30px; margin-right: 10px;")
            __ctrl.Value = "New Control [Alt+N]"
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "N")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As HtmlInputButton
            Dim __ctrl As New HtmlInputButton()
            Me.btSave = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btSave"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 125px; height: 30px;")
            __ctrl.Value = "Save [Alt+S]"
            CType(__ctrl, IAttributeAccessor).SetAttribute("accesskey", "S")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnPageSettings() As HtmlImage
            Dim __ctrl As New HtmlImage()
            Me.btnPageSettings = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.Src = "../img/settings16x16.png"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 15px; height: 15px; display: none;")
            __ctrl.ID = "btnPageSettings"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Page Setting")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtFreshPage() As HtmlInputButton
            Dim __ctrl As New HtmlInputButton()
            Me.btFreshPage = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "btFreshPage"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: normal; margin-right: 40px; float: left; display: none;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Value = "New Page"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnSourseIDCard() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hdnSourseIDCard = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnSourseIDCard"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnFileNameIDCard() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hdnFileNameIDCard = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnFileNameIDCard"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnInsertBeforeAfter() As HtmlInputButton
            Dim __ctrl As New HtmlInputButton()
            Me.btnInsertBeforeAfter = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnInsertBeforeAfter"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidFocusControl() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hidFocusControl = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidFocusControl"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidMadeChanges() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hidMadeChanges = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidMadeChanges"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnreloadobjects() As HtmlInputButton
            Dim __ctrl As New HtmlInputButton()
            Me.btnreloadobjects = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnreloadobjects"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidAttachTo() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hidAttachTo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidAttachTo"
            __ctrl.Value = "O"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidAttachAs() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hidAttachAs = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidAttachAs"
            __ctrl.Value = "N"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidFileUpImageFlag() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hidFileUpImageFlag = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidFileUpImageFlag"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnRunScript() As HtmlInputButton
            Dim __ctrl As New HtmlInputButton()
            Me.btnRunScript = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnRunScript"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            __ctrl.Value = "Run Script"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height:30px;width:110px;left: 250px;position: fixed;bottom: 6px;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkRunscript() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.chkRunscript = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkRunscript"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidScriptData() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.hidScriptData = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidScriptData"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            __parser.AddParsedSubObject(Me.__BuildControlstlCustom())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(119664, 826, True))
            __parser.AddParsedSubObject(Me.__BuildControldivExportXML())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControldivCommonStyle())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControldivCommonScript())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControldivScripts())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(120490, 267, True))
            __parser.AddParsedSubObject(Me.__BuildControldiv_prevList())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                    </div>" & vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControldiv_ChangeSettings())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(120757, 1064, True))
            __parser.AddParsedSubObject(Me.__BuildControlradNewForm())
            __parser.AddParsedSubObject(New LiteralControl("<label for=""radNewForm"">New Form</label>" & vbCrLf & "                                </td>" & vbCrLf & "                                <td colspan=""2"">" & vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlradUplForm())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(121821, 334, True))
            __parser.AddParsedSubObject(Me.__BuildControltxtPageLabel())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlfileupXML())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(122155, 521, True))
            __parser.AddParsedSubObject(Me.__BuildControltxtXMLPageName())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(122676, 604, True))
            __parser.AddParsedSubObject(Me.__BuildControlrdoOp())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(123280, 275, True))
            __parser.AddParsedSubObject(Me.__BuildControlrdoIp())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(123555, 316, True))
            __parser.AddParsedSubObject(Me.__BuildControlrdoOther())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(123871, 423, True))
            __parser.AddParsedSubObject(Me.__BuildControlselModuleOp())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlselModuleIp())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlselModuleOther())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(124294, 301, True))
            __parser.AddParsedSubObject(Me.__BuildControlrdoSetToSub())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <label for=""rdoSetToSub"">" & vbCrLf & "                                        Sub Menu</label>" & vbCrLf & "                                </td>" & vbCrLf & "                                <td colspan=""2"">" & vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlrdoNewGroup())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(124595, 688, True))
            __parser.AddParsedSubObject(Me.__BuildControlSelSubMenu())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            __parser.AddParsedSubObject(Me.__BuildControlhidSubMenu())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(125283, 340, True))
            __parser.AddParsedSubObject(Me.__BuildControlSelPageAction())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Single Use" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControloptPageActionType())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(125623, 294, True))
            __parser.AddParsedSubObject(Me.__BuildControlchkTemplateType())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(125917, 440, True))
            __parser.AddParsedSubObject(Me.__BuildControlSelPriorPage())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhidPriorPage())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(126357, 311, True))
            __parser.AddParsedSubObject(Me.__BuildControlchkMaximisePage())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(126668, 311, True))
            __parser.AddParsedSubObject(Me.__BuildControlbtndialogclose())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlbtNew())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlbtnUploadXMl())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    </div>" & vbCrLf & "                    <div>" & vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlhdnPageType())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlhdnParentID())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlhdnEdnSlno())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlhdnEdnOrder())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlhdnEditOn())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlhdnPageForIPOP())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlhdnhttppath())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlhdnCurObjectId())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlhdnInsertAction())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            __parser.AddParsedSubObject(Me.__BuildControlhdnParentForm())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div id=""div_PageContent"" style=""margin-top: 8px"">" & vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControldiv_pageContentTable())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControldiv_pageDesignPlsHolder())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(126979, 957, True))
            __parser.AddParsedSubObject(Me.__BuildControlrptrLinkControlListing())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(127936, 533, True))
            __parser.AddParsedSubObject(Me.__BuildControlimgBtnCallControlAdd())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(128469, 344, True))
            __parser.AddParsedSubObject(Me.__BuildControlbtSave())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlbtnPageSettings())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlbtFreshPage())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhdnSourseIDCard())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhdnFileNameIDCard())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlbtnInsertBeforeAfter())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <input type=""hidden"" id=""hidMouseOverId"" />" & vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhidFocusControl())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhidMadeChanges())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlbtnreloadobjects())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhidAttachTo())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhidAttachAs())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhidFileUpImageFlag())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlbtnRunScript())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlchkRunscript())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhidScriptData())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                     </div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control153() As PostBackTrigger
            Dim __ctrl As New PostBackTrigger()
            __ctrl.ControlID = "btnExportXMLData"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control154() As PostBackTrigger
            Dim __ctrl As New PostBackTrigger()
            __ctrl.ControlID = "btnUploadXMl"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control152(ByVal __ctrl As UpdatePanelTriggerCollection)
            __ctrl.Add(Me.__BuildControl__control153())
            __ctrl.Add(Me.__BuildControl__control154())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim __ctrl As New UpdatePanel()
            Me.UpdatePanel1 = __ctrl
            __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control11))
            __ctrl.ID = "UpdatePanel1"
            Me.__BuildControl__control152(__ctrl.Triggers)
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim __ctrl As New HtmlForm()
            Me.form1 = __ctrl
            __ctrl.ID = "form1"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(128813, 343, True))
            __parser.AddParsedSubObject(Me.__BuildControlScriptManager1())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            __parser.AddParsedSubObject(Me.__BuildControldivLoadMessage())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            __parser.AddParsedSubObject(Me.__BuildControlUpdatePanel1())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As emr_emripdynamicpagegenerationmaster_aspx)
            __ctrl.EnableEventValidation = False
            Me.InitializeCulture()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControl__control2())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            __parser.AddParsedSubObject(Me.__BuildControlform1())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 680903240
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
