Option Strict On
Option Explicit On


Partial Public Class EMR_EMRIPDynamicPageGenerationMaster

    '''<summary>
    '''rdoIpList control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rdoIpList As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''rdoOpList control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rdoOpList As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''rptrShowAllMasterPageList control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rptrShowAllMasterPageList As Global.System.Web.UI.WebControls.Repeater

    '''<summary>
    '''btnInsertBeforeAfter control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnInsertBeforeAfter As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''hidFocusControl control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidFocusControl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidMadeChanges control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidMadeChanges As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''btnreloadobjects control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnreloadobjects As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''hidAttachTo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidAttachTo As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidAttachAs control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidAttachAs As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidFileUpImageFlag control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidFileUpImageFlag As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''btnRunScript control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnRunScript As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''chkRunscript control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkRunscript As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''hidScriptData control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidScriptData As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''UpdatePanel1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''form1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
