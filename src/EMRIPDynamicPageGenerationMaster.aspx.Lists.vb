' Fills the page's dropdowns and repeaters from business-layer list queries. Each loader reads
' page state (the hidden IP/OP field, the list radio buttons, a module code or hdnPageType), picks
' a query variant from it, and binds the DataTable it gets back to one control. Some loaders log
' exceptions through _genFun and return; others let them propagate. hdnPageType must be set before
' initializeContentRptr is called, or that method does nothing.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.IO
Imports System.Web
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core

Partial Class EMR_EMRIPDynamicPageGenerationMaster
    Inherits System.Web.UI.Page

    Public Sub LoadPriorPageList()
        Dim dtPages As DataTable
        Dim objBll As New EMRIPDynamicPageGenerationMasterBLL()
        ' "O" calls with (False, False) and "I" with (True, False). Any other value, including an
        ' empty one, calls with (False, True).
        Select Case hdnPageForIPOP.Value
            Case "O"
                dtPages = objBll.GetMasterPageList("", False, False)
            Case "I"
                dtPages = objBll.GetMasterPageList("", True, False)
            Case Else
                dtPages = objBll.GetMasterPageList("", False, True)
        End Select
        ' With no rows the list is not rebound, so it keeps any items it already held. The
        ' placeholder is still inserted at index 0.
        If dtPages.Rows.Count > 0 Then
            SelPriorPage.DataValueField = "PageType"
            SelPriorPage.DataTextField = "PageLabel"
            SelPriorPage.DataSource = dtPages
            SelPriorPage.DataBind()
        End If
        ' The placeholder is inserted after DataBind because DataBind replaces the item collection
        ' and would remove it. hidPriorPage is reset to the same text.
        SelPriorPage.Items.Insert(0, "--Select--")
        SelPriorPage.SelectedIndex = 0
        hidPriorPage.Value = "--Select--"
    End Sub

    Public Sub LoadSubmenuForModule(ByVal _ModuleCode As String, ByVal _MenuType As String)
        Dim dtSubMenu As DataTable
        Dim objMenuBll As New MenuBLL()
        dtSubMenu = objMenuBll.GetAllSubMenu(_ModuleCode, _MenuType)
        SelSubMenu.DataTextField = "SUBMENU_NAME"
        SelSubMenu.DataValueField = "NMAIN_MENU"
        SelSubMenu.DataSource = dtSubMenu
        SelSubMenu.DataBind()
        ' For any module other than WE or WI, the first page action is hidden by inline style and
        ' index 1 is selected. This needs SelPageAction to hold at least two items.
        If Not _ModuleCode = "WE" And Not _ModuleCode = "WI" Then
            SelPageAction.Items(0).Attributes.Add("style", "display:none;")
            SelPageAction.SelectedIndex = 1
        Else
            SelPageAction.Items(0).Attributes.Add("style", "")
            SelPageAction.SelectedIndex = 0
        End If
    End Sub

    Public Sub LoadAllMasterPageList()
        Dim dtPages As DataTable
        Dim objBll As New EMRIPDynamicPageGenerationMasterBLL()
        Dim i, j, k As Integer
        ' The IP radio button takes precedence, then OP; otherwise rows are tagged "R". Every row
        ' gets the added IPOP column, so with OP checked and three rows, all three read "O".
        If rdoIpList.Checked Then
            dtPages = objBll.GetMasterPageList("", True, False)
            dtPages.Columns.Add("IPOP")
            For i = 0 To dtPages.Rows.Count - 1
                dtPages.Rows(i)("IPOP") = "I"
            Next
        ElseIf rdoOpList.Checked Then
            dtPages = objBll.GetMasterPageList("", False, False)
            dtPages.Columns.Add("IPOP")
            For j = 0 To dtPages.Rows.Count - 1
                dtPages.Rows(j)("IPOP") = "O"
            Next
        Else
            dtPages = objBll.GetMasterPageList("", False, True)
            dtPages.Columns.Add("IPOP")
            For k = 0 To dtPages.Rows.Count - 1
                dtPages.Rows(k)("IPOP") = "R"
            Next
        End If
        rptrShowAllMasterPageList.DataSource = dtPages
        rptrShowAllMasterPageList.DataBind()
    End Sub

    Public Sub LoadAllWebMenu(ByVal _pageType As String)
        Dim dtMenu As DataTable
        Dim objMenuBll As New MenuBLL()
        ' "I" becomes "WI" and every other value, including Nothing, becomes "WE". These are the
        ' two codes LoadSubmenuForModule treats specially.
        If _pageType = "I" Then
            _pageType = "WI"
        Else
            _pageType = "WE"
        End If
        Try
            ' On any exception the error is logged and selwebpage is left unbound.
            dtMenu = objMenuBll.GetUserMenuData(CStr(Session("HoCode")), CStr(Session("UserCode")), CStr(Session("UserName")), _pageType, "E", "")
            selwebpage.DataTextField = "MENUNAME"
            selwebpage.DataValueField = "MENUURL"
            selwebpage.DataSource = dtMenu
            selwebpage.DataBind()
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    Public Sub LoadPageListBasedOnParentForm(ByVal _pageType As String)
        Dim dtControls As DataTable
        Dim objBll As New EMRIPDynamicPageGenerationMasterBLL()
        Try
            dtControls = objBll.GetControlsofPrior(_pageType, "")
            If dtControls.Rows.Count > 0 Then
                SelFormControl.DataTextField = "EDC_DESC"
                SelFormControl.DataValueField = "EDN_SLNO"
                SelFormControl.DataSource = dtControls
                SelFormControl.DataBind()
                ' hdnParentForm takes EDN_TYPE from the first row only. With no rows, neither the
                ' list nor the hidden field is touched.
                hdnParentForm.Value = CStr(dtControls.Rows(0)("EDN_TYPE"))
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    Public Sub initializeContentRptr()
        Dim dtControls As New DataTable()
        Dim objBll As New EMRIPDynamicPageGenerationMasterBLL()
        Dim objDto As New EMRIPDynamicPageGenerationMasterDto()
        Try
            ' An empty hdnPageType skips the query entirely, so the repeater keeps its previous
            ' binding.
            If Not String.IsNullOrEmpty(hdnPageType.Value) Then
                objDto.EdnType = hdnPageType.Value
                dtControls = objBll.GetAllControl(objDto)
                If dtControls.Rows.Count > 0 Then
                    rptrTablePageContent.DataSource = dtControls
                    rptrTablePageContent.DataBind()
                Else
                    ' The two columns are added to the empty result and it is still bound, so the
                    ' repeater renders no items. If the table already had either column,
                    ' Columns.Add would throw, and the error would be logged.
                    dtControls.Columns.Add("CntrlLabel")
                    dtControls.Columns.Add("ednslno")
                    rptrTablePageContent.DataSource = dtControls
                    rptrTablePageContent.DataBind()
                End If
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    Public Sub GeneratePageForType(ByVal _type As String)
        If Not String.IsNullOrEmpty(_type) Then
            ' Clearing first makes the rebuilt controls replace the old design instead of being
            ' appended to it. A null or empty type leaves the placeholder unchanged.
            plsHolderControlDesign.Controls.Clear()
            CreatePageFor(_type)
        End If
    End Sub

End Class
