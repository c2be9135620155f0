Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports System.Web.Script.Serialization
Imports System.Xml

''' <summary>Jobs 10-14: export and import of forms, and the page methods, through the running host.</summary>
Public Class ExportImportTests

    ''' <summary>
    ''' These fixed bytes are uploaded as an image. Export must embed them unchanged, and import
    ''' must restore them byte for byte.
    ''' </summary>
    Private Shared ReadOnly PngBytes As Byte() = {137, 80, 78, 71, 13, 10, 26, 10, 1, 2, 3, 4}

    ''' <summary>
    ''' Page method replies are wrapped in a "d" object. Only string values are expected inside it.
    ''' </summary>
    Private Shared Function Answer(ByVal sJson As String) As Dictionary(Of String, String)
        Return New JavaScriptSerializer().Deserialize(Of Dictionary(Of String, Dictionary(Of String, String)))(sJson)("d")
    End Function

    ''' <summary>
    ''' The upload sends base64 data with an empty extension and folder. Its "Flag" is the stored
    ''' path, or "Failure" when the upload is refused.
    ''' </summary>
    Private Shared Function Upload(ByVal b As Browser, ByVal bFile As Byte(), ByVal sName As String) As String
        Return Answer(b.PageMethod("UploadAttachFile", "{""data"":""" & Convert.ToBase64String(bFile) & """,""ext"":"""",""filename"":""" & sName & """,""folder"":""""}"))("Flag")
    End Function

    ''' <summary>
    ''' The leading slash is trimmed so paths with or without one both join web_image_path cleanly.
    ''' </summary>
    Private Shared Function WebImage(ByVal sPath As String) As Byte()
        Dim sWebPath As String = Db.Scalar("SELECT web_image_path FROM hospital_settings") & ""
        Return New HttpClient().GetByteArrayAsync(sWebPath & "/" & sPath.TrimStart("/"c)).Result
    End Function

    ''' <summary>A form with a free-text control and its template, an image, and a group with a child.</summary>
    Private Shared Function DesignForm(ByVal b As Browser, ByVal sName As String) As String
        ' The form covers a template, an uploaded image and a parent-child pair, so export and
        ' import have each case to carry.
        Dim sType As String = b.NewForm(sName)
        Dim sNotes As String = b.AddControl("Notes", "freetextbox", "txtDefaultText", "note")
        ' Templates are tied to a control by a type of "EDNSLNO_" plus its serial.
        Db.Scalar("INSERT INTO emr_item_template (tmc_type, tmc_desc) VALUES (@p0, 'Usual notes')", "EDNSLNO_" & sNotes)
        b.AddControl("Picture", "image", "txtoutputdata", Upload(b, PngBytes, "pic.png"))
        Dim sGroup As String = b.AddControl("Group", "newdiv")
        b.Post("", "btnShowAddCntrl", "hdnEdnSlno", sGroup)
        b.Post("", "btnAddChild")
        b.AddControl("Child", "option", "txtDefaultText", "grp", "OptDefaultValue", "T", "hdnParentID", sGroup)
        Return sType
    End Function

    ''' <summary>The form's rows in tree order: description, type, data (but images) and the row number of the parent.</summary>
    Private Shared Function Shape(ByVal sType As String) As List(Of String)
        ' Each row's parent is given by its position in the form, not by its serial, so a source
        ' form and its import compare equal. Image data is blanked because import stores a new
        ' path, and the start row is left out because its control type is null.
        Return Db.Column("WITH t AS (SELECT *, row_number() OVER (ORDER BY edn_order, edn_slno) n FROM emr_dynamic_page WHERE edn_type = @p0)" &
                         " SELECT c.edc_desc || '|' || COALESCE(c.edc_controltype, '') || '|' || CASE WHEN c.edc_controltype = 'IMAGE' THEN '' ELSE c.edc_controldata END" &
                         " || '|' || COALESCE(p.n::text, '') FROM t c LEFT JOIN t p ON p.edn_slno = c.edn_parentslno WHERE c.edc_controltype IS NOT NULL ORDER BY c.n", CInt(sType))
    End Function

    <Fact>
    Public Sub ExportForm_WritesXmlWithImagesAndTemplates_RefusedWithNoForm()
        Dim oEmpty As New Browser()
        ' A session with no form open gets an info message and no file.
        oEmpty.Post("btnExportXMLData", "")
        Assert.Contains("Info: No form selected for export", oEmpty.Messages())

        Dim sName As String = Browser.UniqueName("Export")
        Dim b As New Browser()
        Dim sType As String = DesignForm(b, sName)
        b.Post("btnExportXMLData", "")
        Assert.Equal("attachment;filename=" & sName & ".xml", String.Join("", b.Response.Content.Headers.GetValues("content-disposition")))
        Dim oXml As New XmlDocument()
        oXml.LoadXml(b.Html)
        ' By default, both images and templates are exported, and the form type "O" is kept.
        Assert.Equal({sName, "O", "True", "True"}, {"FormName", "FormType", "ExportImages", "ExportTemplates"}.Select(Function(n) oXml.SelectSingleNode("/SysatroDynamicForm/" & n).InnerText))
        Dim oControls As List(Of XmlNode) = oXml.SelectNodes("/SysatroDynamicForm/Controls/Control").Cast(Of XmlNode)().ToList()
        Assert.Equal({"PageStartFor_" & sType, "Notes", "Picture", "Group", "Child"}, oControls.Select(Function(c) c("Description").InnerText))
        ' The start row is exported first. The child is at level 2, and its ParentControl is the
        ' group's SerialNo.
        Assert.Equal({"1", "1", "1", "1", "2"}, oControls.Select(Function(c) c("ControlLevel").InnerText))
        Assert.Equal(oControls(3)("SerialNo").InnerText, oControls(4)("ParentControl").InnerText)
        ' With images exported, the image data becomes a data URI with a space after the comma.
        Assert.Equal("data:image/png;base64, " & Convert.ToBase64String(PngBytes), oControls(2)("ControlData").InnerText)
        Assert.Equal("grp|<T>", oControls(4)("ControlData").InnerText)
        ' The template keeps the source serial. Import has to remap it.
        Assert.Equal("EDNSLNO_" & oControls(1)("SerialNo").InnerText & "|Usual notes", oXml.SelectSingleNode("//Template/TemplateType").InnerText & "|" & oXml.SelectSingleNode("//Template/TemplateDesc").InnerText)

        ' Unticking both boxes leaves the image as its stored path and leaves out the Templates
        ' element.
        b.Post("btnExportXMLData", "", "ckhexpimg", Nothing, "chkexptemplates", Nothing)
        oXml.LoadXml(b.Html)
        Assert.Equal("False|False", oXml.SelectSingleNode("//ExportImages").InnerText & "|" & oXml.SelectSingleNode("//ExportTemplates").InnerText)
        Assert.StartsWith("DynamicFormTemplates/pic_", oXml.SelectNodes("//Control/ControlData")(2).InnerText)
        Assert.Null(oXml.SelectSingleNode("//Templates"))
    End Sub

    <Fact>
    Public Sub ImportForm_StoresExportedFormUnderNewTypeWithImagesTemplatesAndMenu_RefusesNonForms()
        Dim b As New Browser()
        Dim sType As String = DesignForm(b, Browser.UniqueName("Source"))
        b.Post("btnExportXMLData", "")
        ' The exported XML is the file used for every import attempt below.
        Dim bXml As Byte() = Text.Encoding.UTF8.GetBytes(b.Html)

        Dim oImport As New Browser()
        ' XML that is not a form fails as a whole with an error.
        oImport.PostFile("btnUploadXMl", "", "fileupXML", Text.Encoding.UTF8.GetBytes("<NotAForm/>"))
        Assert.Contains("Error: Failed to import form", oImport.Messages())
        ' Choosing a sub-menu without giving one is refused before anything is imported.
        oImport.PostFile("btnUploadXMl", "", "fileupXML", bXml, "setosub", "rdoSetToSub", "hidSubMenu", "")
        Assert.Contains("Warning: Select a menu", oImport.Messages())

        Dim sName As String = Browser.UniqueName("Imported")
        oImport.PostFile("btnUploadXMl", "", "fileupXML", bXml, "setosub", "rdoSetToSub", "hidSubMenu", "2", "txtXMLPageName", sName)
        Assert.Contains("Info: Form imported successfully", oImport.Messages())
        ' The imported form gets a new type. Its shape matches the source, and its start row
        ' carries the new name.
        Dim sNew As String = oImport.Fields("hdnPageType")
        Assert.NotEqual(sType, sNew)
        Assert.Equal(Shape(sType), Shape(sNew))
        ' The count of four is Notes, Picture, Group and Child.
        Assert.Equal(4, oImport.Design().Count)
        Assert.Equal("PageStartFor_" & sNew & "|" & sName, Db.Scalar("SELECT edc_desc || '|' || edc_repkey FROM emr_dynamic_page WHERE edn_type = @p0 AND edc_controltype IS NULL", CInt(sNew)))

        Dim sImage As String = Db.Scalar("SELECT edc_controldata FROM emr_dynamic_page WHERE edn_type = @p0 AND edc_controltype = 'IMAGE'", CInt(sNew)) & ""
        ' The embedded image is written out again under a new IMAGE_ path, and its bytes must
        ' match.
        Assert.StartsWith("/DynamicFormTemplates/IMAGE_", sImage)
        Assert.Equal(PngBytes, WebImage(sImage))
        ' The template now points at the imported control's new serial.
        Assert.Equal({"Usual notes"}, Db.Column("SELECT tmc_desc FROM emr_item_template t JOIN emr_dynamic_page d ON t.tmc_type = 'EDNSLNO_' || d.edn_slno WHERE d.edn_type = @p0", CInt(sNew)))
        ' An imported form's menu URL uses PageAction=NurseAssessment, whereas a form created in
        ' the designer gets the action chosen there.
        Assert.Equal({"2|../EMR/EMRIPDynamicPageGeneration.aspx?PageType=" & sNew & "&Title=" & sName.Replace(" ", "%20") & "&Module=CR&PageAction=NurseAssessment&PageFor=OP&SingleUse=False"},
                     Db.Column("SELECT nmain_menu || '|' || menuurl FROM web_menu WHERE menuname = @p0", sName))
    End Sub

    <Fact>
    Public Sub PageMethods_StoreAndFetchCommonStyleScriptAndControlScript()
        Dim b As New Browser()
        Dim sType As String = b.NewForm(Browser.UniqueName("Methods"))
        Dim sSlno As String = b.AddControl("Temp", "txtbox")
        ' An empty page type makes these saves return "0".
        Assert.Equal("0", Answer(b.PageMethod("SavePageCommonStyle", "{""PageType"":"""",""CommonStyle"":""x""}"))("Flag"))
        Assert.Equal("0", Answer(b.PageMethod("SavePageCommonScript", "{""PageType"":"""",""CommonScript"":""x""}"))("Flag"))
        Assert.Equal("1", Answer(b.PageMethod("SavePageCommonStyle", "{""PageType"":""" & sType & """,""CommonStyle"":"".pg{padding:1px}""}"))("Flag"))
        Assert.Equal("1", Answer(b.PageMethod("SavePageCommonScript", "{""PageType"":""" & sType & """,""CommonScript"":""var common = 2;""}"))("Flag"))

        ' With an empty serial, fetch returns an empty Flag and save returns "0".
        Assert.Equal("", Answer(b.PageMethod("FetchJavaScriptForEdit", "{""_EdSlno"":""""}"))("Flag"))
        Assert.Equal("0", Answer(b.PageMethod("SaveScriptDataForEdSlno", "{""_EdSlno"":"""",""_ScriptData"":""x""}"))("Flag"))
        Assert.Equal("1", Answer(b.PageMethod("SaveScriptDataForEdSlno", "{""_EdSlno"":""" & sSlno & """,""_ScriptData"":""var own = 3;""}"))("Flag"))
        Assert.Equal("var own = 3;", Answer(b.PageMethod("FetchJavaScriptForEdit", "{""_EdSlno"":""" & sSlno & """}"))("_ScriptData"))

        ' After a reload, the saved style and script fill their text boxes, and the style also
        ' goes into the stlCustom element.
        b.Post("btnreloadobjects", "")
        Assert.Equal(".pg{padding:1px}", b.Fields("txtCommonStyles"))
        Assert.Equal("var common = 2;", b.Fields("txtCommonScript"))
        Assert.Contains(".pg{padding:1px}", Regex.Match(b.Html, "<style id=""stlCustom""[^>]*>([^<]*)</style>").Groups(1).Value)
    End Sub

    <Fact>
    Public Sub LoadModuleSubmenu_ListsSubMenusActionsAndForms()
        ' The '&' in the name must come back as "&amp;" in the option list.
        Dim sOp As String = Browser.UniqueName("Module OP &")
        Dim b As New Browser()
        b.NewForm(sOp)
        Dim oCare As Dictionary(Of String, String) = Answer(b.PageMethod("LoadModuleSubmenu", "{""_ModuleCode"":""CR"",""_MenuType"":""PM"",""_IpOpOr"":""O""}"))
        ' Module CR with out-patient forms lists both of its sub-menus and selects the first one.
        ' Its Consultation action is hidden.
        Assert.StartsWith("<option  selected='selected' value='1'>Care Desk Forms</option><option value='2'>Care Desk Assessments</option>", oCare("_StringMenu"))
        Assert.StartsWith("<option value='Consultation' style='display:none;'>", oCare("_StringAction"))
        Assert.StartsWith("<option selected='selected' value='--Select--'>--Select--</option>", oCare("_StringPageList"))
        Assert.Contains(">" & sOp.Replace("&", "&amp;") & "</option>", oCare("_StringPageList"))

        ' Module WE with in-patient forms has one sub-menu and shows Consultation selected. The OP
        ' form from the CR list does not appear.
        Dim oEmr As Dictionary(Of String, String) = Answer(b.PageMethod("LoadModuleSubmenu", "{""_ModuleCode"":""WE"",""_MenuType"":""PM"",""_IpOpOr"":""I""}"))
        Assert.Equal("<option  selected='selected' value='3'>EMR Forms</option>", oEmr("_StringMenu"))
        Assert.StartsWith("<option value='Consultation' selected='selected' style=''>", oEmr("_StringAction"))
        Assert.DoesNotContain(">" & sOp.Replace("&", "&amp;") & "</option>", oEmr("_StringPageList"))
    End Sub

    <Fact>
    Public Sub UploadAttachFile_StoresFileOverFtp_FailureWhenRefused()
        Dim b As New Browser()
        Dim sFlag As String = Upload(b, Text.Encoding.UTF8.GetBytes("hello"), "my notes.txt")
        ' The space in the name is dropped and a 14-digit stamp is added, so "my notes.txt"
        ' becomes "mynotes_<digits>.txt".
        Assert.Matches("^DynamicFormTemplates/mynotes_\d{14}\.txt$", sFlag)
        Assert.Equal("hello", Text.Encoding.UTF8.GetString(WebImage(sFlag)))

        ' The real password is saved first and restored in Finally, so later tests can still
        ' upload even if the assertion fails.
        Dim sPassword As String = Db.Scalar("SELECT ftp_password FROM hospital_settings") & ""
        Db.Scalar("UPDATE hospital_settings SET ftp_password = 'wrong'")
        Try
            Assert.Equal("Failure", Upload(b, Text.Encoding.UTF8.GetBytes("hello"), "refused.txt"))
        Finally
            Db.Scalar("UPDATE hospital_settings SET ftp_password = @p0", sPassword)
        End Try
    End Sub

End Class
