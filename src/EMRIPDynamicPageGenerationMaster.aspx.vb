' Declares the fields of a partial page class that requires read-write session state: markup
' controls, a public string and a helper object, with an empty constructor and no page logic of
' its own.
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.UI
Imports System.Data.SqlClient
Imports System.Web

#Region "IPDynamicPageGenerationMaster"
Partial Class EMR_EMRIPDynamicPageGenerationMaster
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Each control is declared WithEvents so handlers in this class can attach with Handles
    ''' clauses, and ASP.NET fills each field from the markup control whose ID matches its name.
    ''' </summary>
    Protected WithEvents ScriptManager1 As System.Web.UI.ScriptManager
    Protected WithEvents divLoadMessage As System.Web.UI.UpdateProgress
    Protected WithEvents stlCustom As HtmlGenericControl
    Protected WithEvents ckhexpimg As HtmlInputCheckBox
    Protected WithEvents chkexptemplates As HtmlInputCheckBox
    Protected WithEvents btnExportXMLData As HtmlInputButton
    Protected WithEvents divExportXML As HtmlGenericControl
    Protected WithEvents txtCommonStyles As HtmlTextArea
    Protected WithEvents divCommonStyle As HtmlGenericControl
    Protected WithEvents txtCommonScript As HtmlTextArea
    Protected WithEvents hidCommonScript As HtmlInputHidden
    Protected WithEvents divCommonScript As HtmlGenericControl
    Protected WithEvents hidSelEdSlno As HtmlInputHidden
    Protected WithEvents txtItemScript As HtmlTextArea
    Protected WithEvents txtItemPreviousScript As HtmlTextArea
    Protected WithEvents divScripts As HtmlGenericControl
    Protected WithEvents rdoOtherList As System.Web.UI.WebControls.RadioButton
    Protected WithEvents div_prevList As HtmlGenericControl
    Protected WithEvents txtpagename As HtmlInputText
    Protected WithEvents div_ChangeSettings As HtmlGenericControl
    Protected WithEvents radNewForm As HtmlInputRadioButton
    Protected WithEvents radUplForm As HtmlInputRadioButton
    Protected WithEvents txtPageLabel As HtmlInputText
    Protected WithEvents fileupXML As FileUpload

    ''' <summary>
    ''' Holds Nothing until something assigns it, since it has no initial value.
    ''' </summary>
    Public sAllowedTypes As String
    ''' <summary>
    ''' A new helper is created with each page instance, so one exists per request and none is
    ''' shared between requests.
    ''' </summary>
    Private _genFun As New GenFunction

    ''' <summary>
    ''' ASP.NET creates the page through this parameterless constructor.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
#End Region
