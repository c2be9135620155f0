' Loads one stored control definition into the control-editor panel when btnShowAddCntrl is
' clicked. Two hidden fields, the page type and the control's serial number, go to
' EMRIPDynamicPageGenerationMasterBLL.GetControlProperty. The DTO it returns fills the shared
' fields first: label, parent, order, template and custom style. A Select Case on EdcControlType
' then maps the stored type name to the client OptControlType value and unpacks EdcControlData
' into the inputs that type uses. It also queues jQuery snippets through _genFun.RunScript to
' show, hide, caption and tooltip the shared editor elements. Server-side Visible flags decide
' which elements are rendered, while the queued scripts only toggle rendered ones on the client.
#Region "Imports"

Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Xml.Serialization
Imports System.Web.Script.Serialization
Imports System.Web.Services

#End Region
Partial Class EMR_EMRIPDynamicPageGenerationMaster
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Makes a single read through the BLL and writes the results into form controls and hidden
    ''' fields. It saves nothing itself. Apart from hdnPageType and hdnEdnSlno, every value it sets
    ''' comes from the returned DTO or is a fixed literal.
    ''' </summary>
    Protected Sub btnShowAddCntrl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnShowAddCntrl.Click
        ' The change flag is reset to "0" before any editor field is refilled. Nothing later in
        ' this method sets it again, so the reload finishes with the flag cleared.
        hidMadeChanges.Value = "0"
        ' A fresh DTO and BLL instance are created on every click, so no state is carried between
        ' requests other than what the hidden fields post back.
        Dim _EMRIPDynPageLayOut As EMRIPDynamicPageGenerationMasterDto = New EMRIPDynamicPageGenerationMasterDto()
        Dim _EMRIPDynPageGenBLL As EMRIPDynamicPageGenerationMasterBLL = New EMRIPDynamicPageGenerationMasterBLL()
        ' The request DTO carries only these two keys. Everything else the editor shows is read
        ' from the object GetControlProperty returns.
        _EMRIPDynPageLayOut.EdnType = hdnPageType.Value
        _EMRIPDynPageLayOut.EdnSlno = hdnEdnSlno.Value
        ' The returned DTO replaces the request object. Every later read, including description,
        ' parent, order, style, type and data, comes from this returned instance.
        _EMRIPDynPageLayOut = _EMRIPDynPageGenBLL.GetControlProperty(_EMRIPDynPageLayOut)
        txtControlLabel.Value = _EMRIPDynPageLayOut.EdcDesc
        ' Parent, serial number and order go into hidden fields so they post back with the form.
        ' hdnEdnSlno is overwritten with the value the BLL returned, not the one that was sent.
        hdnParentID.Value = _EMRIPDynPageLayOut.EdnParentTSlno
        hdnEdnSlno.Value = _EMRIPDynPageLayOut.EdnSlno
        hdnEdnOrder.Value = _EMRIPDynPageLayOut.EdnOrder

        ' VB's string <> treats Nothing as an empty string, so a null style takes the Else branch
        ' just like "". In that branch the box is unchecked, emptied and disabled. Any non-empty
        ' style, for example "color:red", checks chkcustomstyle and puts that text into an enabled
        ' txtstyle.
        If _EMRIPDynPageLayOut.EdcControlStyle <> "" Then
            chkcustomstyle.Checked = True
            txtstyle.Value = _EMRIPDynPageLayOut.EdcControlStyle
            txtstyle.Disabled = False
        Else
            chkcustomstyle.Checked = False
            txtstyle.Value = ""
            txtstyle.Disabled = True
        End If

        ' The template serial number is copied to a hidden field so it posts back with the rest of
        ' the editor state.
        hdnTemplateId.Value = _EMRIPDynPageLayOut.EdnTemplateSlno
        ' Server-side Visible must be True for the element to be rendered at all. The per-type
        ' scripts below only show or hide it on the client, and a jQuery selector for an
        ' unrendered element matches nothing. NEWDIV, SEPERATOR, OBJECT, PAGE, IMAGE and
        ' IMAGEEDITOR hide it again by script.
        div_DefaultLabel.Visible = True
        ' btnAddChild starts unrendered for every type. Only the JUMPCHECKBOX and NEWDIV cases set
        ' it back to visible.
        btnAddChild.Visible = False

        ' There is no Case Else. An unrecognised type leaves OptControlType and the default inputs
        ' with their previous values and queues no visibility scripts. The common fields above and
        ' the panel below are still set. Within a matched Case, elements it does not mention keep
        ' the visibility given by markup or earlier scripts.
        Select Case _EMRIPDynPageLayOut.EdcControlType
            Case "TEXTBOX"
                OptControlType.Value = "txtbox"
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData
                ' Only the exact value "Y" checks chkMandatory. Any other stored value, including
                ' an empty or null one, clears it. The same rule is used by every case that loads
                ' the flag.
                If _EMRIPDynPageLayOut.EdcMandatory = "Y" Then
                    chkMandatory.Checked = True
                Else
                    chkMandatory.Checked = False
                End If
                ' For TEXTBOX the mandatory row and the single default text box are shown,
                ' captioned 'Default Text' and given a tooltip. The date-format select, second
                ' text box and second caption are hidden, along with the true/false default and
                ' the expand checkbox.
                _genFun.RunScript(Me, "$('.trMandatory').show();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "ToolTipSet('txtDefaultText', 'Default Text Value');", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Default Text');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
            ' The stored data here is a date format, so it goes into the selDefaultDateFormat
            ' select rather than a text box. The caption becomes 'Date Format' and txtDefaultText
            ' is hidden so only the select is visible.
            Case "DATETEXTBOX"
                OptControlType.Value = "dttxtbox"
                selDefaultDateFormat.Value = _EMRIPDynPageLayOut.EdcControlData
                If _EMRIPDynPageLayOut.EdcMandatory = "Y" Then
                    chkMandatory.Checked = True
                Else
                    chkMandatory.Checked = False
                End If
                _genFun.RunScript(Me, "$('.trMandatory').show();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Date Format');", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').show();", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
            ' Same layout as TEXTBOX. Only the OptControlType value, tooltip text and caption
            ' ('Default Number') differ.
            Case "NUMBERTEXTBOX"
                OptControlType.Value = "numtxtbox"
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData
                If _EMRIPDynPageLayOut.EdcMandatory = "Y" Then
                    chkMandatory.Checked = True
                Else
                    chkMandatory.Checked = False
                End If
                _genFun.RunScript(Me, "$('.trMandatory').show();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "ToolTipSet('txtDefaultText', 'Default Numeric Value');", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Default Number');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)

            ' TEXTAREA and the TEXTAREASMALL case below queue the same scripts and fill the same
            ' fields. They differ only in the OptControlType value written.
            Case "TEXTAREA"
                OptControlType.Value = "freetextbox"
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData
                If _EMRIPDynPageLayOut.EdcMandatory = "Y" Then
                    chkMandatory.Checked = True
                Else
                    chkMandatory.Checked = False
                End If
                _genFun.RunScript(Me, "$('.trMandatory').show();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Default');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, "ToolTipSet('txtDefaultText', 'Default Text Value');", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
            ' Same handling as TEXTAREA, with "freetxtboxsmall" as the client type value.
            Case "TEXTAREASMALL"
                OptControlType.Value = "freetxtboxsmall"
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData
                If _EMRIPDynPageLayOut.EdcMandatory = "Y" Then
                    chkMandatory.Checked = True
                Else
                    chkMandatory.Checked = False
                End If
                _genFun.RunScript(Me, "$('.trMandatory').show();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Default');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, "ToolTipSet('txtDefaultText', 'Default Text Value');", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
            ' Both text areas' defaults are loaded and the mandatory flag is read. The script list
            ' then hides the .trMandatory row, so chkMandatory is set but not on view for this
            ' type.
            Case "DBLTEXTAREA"
                OptControlType.Value = "dblfreetextbox"
                ' EdcControlData packs two defaults separated by '>'. For "Intro>Notes", the first
                ' text area gets "Intro" and the second gets "Notes". Anything after a second '>'
                ' is dropped. Data with no '>' makes index 1 out of range on the next line,
                ' raising an IndexOutOfRangeException before any script is queued.
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData.Split(">"c)(0)
                txtAltDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData.Split(">"c)(1)
                If _EMRIPDynPageLayOut.EdcMandatory = "Y" Then
                    chkMandatory.Checked = True
                Else
                    chkMandatory.Checked = False
                End If
                ' This case sets both captions with .text() instead of .html(). It shows
                ' txtAltDefaultText and its caption ('Default Text 2') alongside the first box.
                _genFun.RunScript(Me, " $('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, " ToolTipSet('txtDefaultText', 'Text Area 1 Default Test');", False)
                _genFun.RunScript(Me, " ToolTipSet('txtAltDefaultText', 'Text Area 2 Default Test');", False)
                _genFun.RunScript(Me, " $('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, " $('#txtAltDefaultText').show();", False)
                _genFun.RunScript(Me, " $('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, " $('#div_AltDefaultLabel').show();", False)
                _genFun.RunScript(Me, " $('#div_AltDefaultLabel').text('Default Text 2');", False)
                _genFun.RunScript(Me, " $('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, " $('#div_DefaultLabel').text('Default Text 1');", False)
                _genFun.RunScript(Me, " $('#chkDispSntnse').hide();", False)
                _genFun.RunScript(Me, " $('.trMandatory').hide();", False)

            ' The option list is kept as one string in txtDefaultText, in the pipe-separated form
            ' the tooltip describes, for example "|Yes|No|Unknown". chkMandatory is not assigned
            ' here, so it keeps its posted state while its row is hidden.
            Case "DROPDOWN"
                OptControlType.Value = "ddlist"
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Options');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                ' The concatenation produces the script ToolTipSet('txtDefaultText', 'seperate
                ' your options with  "|",  eg: "|option1|option2|..."'). The doubled quotes in the
                ' VB literal become plain double quotes inside the single-quoted JavaScript
                ' string.
                _genFun.RunScript(Me, "ToolTipSet('txtDefaultText', 'seperate your options with  """ & "|" & """,  eg: """ & "|option1|option2|...""');", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
                ' The Mandatory CSS class is added to the options box. DROPDOWNFREETEXT,
                ' RADIOBUTTONLIST and CHECKBOXLIST do the same to txtDefaultText, and TEXTDROPDOWN
                ' does it to txtAltDefaultText.
                _genFun.RunScript(Me, "$('#txtDefaultText').addClass('Mandatory');", False)
            ' DROPDOWNLISTS shows the mandatory row, so it loads the stored flag as the text boxes do.
            Case "DROPDOWNLISTS"
                ' The client type value here is "drpdwn", distinct from DROPDOWN's "ddlist". Its
                ' caption, tooltip and field visibility otherwise match DROPDOWN.
                OptControlType.Value = "drpdwn"
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData
                chkMandatory.Checked = (_EMRIPDynPageLayOut.EdcMandatory = "Y")
                _genFun.RunScript(Me, "$('.trMandatory').show();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Options');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, "ToolTipSet('txtDefaultText', 'seperate your options with  """ & "|" & """,  eg: """ & "|option1|option2|...""');", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
            Case "DROPDOWNFREETEXT"
                OptControlType.Value = "ddlistfreetext"
                ' EdcControlData is stored as "text>options". The part after '>' (the options)
                ' goes into txtDefaultText, captioned 'Default Options'. The part before it goes
                ' into txtAltDefaultText, captioned 'Default Text'. For "none>|a|b",
                ' txtDefaultText gets "|a|b" and txtAltDefaultText gets "none". Data without '>'
                ' raises an out-of-range exception at index 1.
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData.Split(">"c)(1)
                txtAltDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData.Split(">"c)(0)
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Default Options');", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').html('Default Text');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, "ToolTipSet('txtDefaultText', 'seperate your options with  """ & "|" & """,  eg: """ & "|option1|option2|...""');", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').show();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').addClass('Mandatory');", False)
            ' Both boxes and both captions are shown, and the mandatory row is visible with the
            ' stored flag loaded.
            Case "TEXTDROPDOWN"
                OptControlType.Value = "txtddlist"
                ' Same "text>options" layout as DROPDOWNFREETEXT, but assigned the other way
                ' round. For "none>|a|b", txtDefaultText ('Default Text') gets "none" and
                ' txtAltDefaultText ('Default Options') gets "|a|b".
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData.Split(">"c)(0)
                txtAltDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData.Split(">"c)(1)
                chkMandatory.Checked = (_EMRIPDynPageLayOut.EdcMandatory = "Y")
                _genFun.RunScript(Me, "$('.trMandatory').show();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Default Text');", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').html('Default Options');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').show();", False)
                ' Because the options sit in the second box for this type, the pipe-format tooltip
                ' and the Mandatory class go on txtAltDefaultText rather than txtDefaultText.
                _genFun.RunScript(Me, "ToolTipSet('txtAltDefaultText', 'seperate your options with  """ & "|" & """,  eg: """ & "|option1|option2|...""');", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, " $('#txtAltDefaultText').addClass('Mandatory');", False)
            ' Only OptDefaultValue is shown as the default input; both text boxes and the date
            ' select are hidden.
            Case "NORMALCHECKBOX"
                OptControlType.Value = "checkbox"
                ' Only the exact marker "<T>" gives default "T". Any other data, including an
                ' empty string, gives "F".
                If _EMRIPDynPageLayOut.EdcControlData = "<T>" Then
                    OptDefaultValue.Value = "T"
                Else
                    OptDefaultValue.Value = "F"
                End If
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Default');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').show();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
            ' Identical to NORMALCHECKBOX apart from the "btnCheckBox" client type value. It uses
            ' the same "<T>" marker test.
            Case "BUTTONCHECKBOX"
                OptControlType.Value = "btnCheckBox"
                If _EMRIPDynPageLayOut.EdcControlData = "<T>" Then
                    OptDefaultValue.Value = "T"
                Else
                    OptDefaultValue.Value = "F"
                End If
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Default');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').show();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
            Case "OPTION"
                OptControlType.Value = "option"
                ' EdcControlData is "group|flag". For "Sex|<T>", "Sex" goes into txtDefaultText,
                ' captioned 'Group', and the flag gives default "T". Any flag text other than
                ' "<T>" gives "F". Data with no '|' makes index 1 on the next line out of range
                ' and raises an exception.
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData.Split("|"c)(0)
                If _EMRIPDynPageLayOut.EdcControlData.Split("|"c)(1) = "<T>" Then
                    OptDefaultValue.Value = "T"
                Else
                    OptDefaultValue.Value = "F"
                End If
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Group');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').show();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
            Case "JUMPCHECKBOX"
                OptControlType.Value = "subbox"
                ' String.Split always returns at least one element, even for an empty string, so
                ' _SplitedArray(0) can be read safely in both branches below.
                Dim _SplitedArray As String() = _EMRIPDynPageLayOut.EdcControlData.Split("|"c)

                ' With two or more parts, the first holds the default flag and the second the
                ' expand flag. For "<T>|<EX>", the default is "T" and chkDispSntnse is checked;
                ' for "<F>|x", the default is "F" and it is unchecked. Parts beyond the second are
                ' ignored.
                If _SplitedArray.Length > 1 Then
                    If _SplitedArray(0) = "<T>" Then
                        OptDefaultValue.Value = "T"
                    Else
                        OptDefaultValue.Value = "F"
                    End If
                    If _SplitedArray(1) = "<EX>" Then
                        chkDispSntnse.Checked = True
                    Else
                        chkDispSntnse.Checked = False
                    End If
                Else
                    ' A single part carries only the default flag, so a bare "<T>" loads as
                    ' default "T" with expand-on-load unchecked.
                    If _SplitedArray(0) = "<T>" Then
                        OptDefaultValue.Value = "T"
                    Else
                        OptDefaultValue.Value = "F"
                    End If
                    chkDispSntnse.Checked = False
                End If
                ' JUMPCHECKBOX is one of the two types that render the child-add button.
                btnAddChild.Visible = True
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                ' div_AltDefaultLabel is not used for a second text box here. It is shown and,
                ' further down, recaptioned 'Expand on Load' to label the chkDispSntnse checkbox.
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Default');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').show();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').html('Expand on Load');", False)
            ' Data goes straight into txtDefaultText under the caption 'Default'. No ToolTipSet
            ' call is made, so the box keeps whatever tooltip it already has.
            Case "CHECKTEXTBOX"
                OptControlType.Value = "CheckTextBox"
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Default');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
            ' Same handling as CHECKTEXTBOX, with "checktextboxsmall" as the client type value.
            Case "CHECKTEXTBOXSMALL"
                OptControlType.Value = "checktextboxsmall"
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Default');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
            ' A NEWDIV has no default text or true/false value. Its only setting is the
            ' expand-on-load checkbox.
            Case "NEWDIV"
                OptControlType.Value = "newdiv"
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                ' div_AltDefaultLabel is hidden a few calls earlier and shown again here. Taken in
                ' queue order, it ends up visible, captioned 'Expand on Load' for chkDispSntnse.
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').html('Expand on Load');", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').show();", False)
                ' Only the exact marker "<EX>" checks the box. Empty or any other data leaves it
                ' unchecked.
                If _EMRIPDynPageLayOut.EdcControlData = "<EX>" Then
                    chkDispSntnse.Checked = True
                Else
                    chkDispSntnse.Checked = False
                End If
                ' NEWDIV is the other type, besides JUMPCHECKBOX, that renders btnAddChild.
                btnAddChild.Visible = True
            ' The stored data is the button's caption. It is loaded into txtDefaultText, which is
            ' relabelled 'Button Name'.
            Case "NEWBUTTON"
                OptControlType.Value = "btnNewButton"
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Button Name');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, "ToolTipSet('txtDefaultText', 'Default Button Name');", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)


            ' NEWLABEL and FULLABEL queue the same scripts and differ only in the client type
            ' value. Both load the label text into txtDefaultText.
            Case "NEWLABEL"
                OptControlType.Value = "lblNewLabel"
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Label Name');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, "ToolTipSet('txtDefaultText', 'Default Label Name');", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)

            Case "FULLABEL"
                OptControlType.Value = "lblFullLabel"
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Label Name');", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, "ToolTipSet('txtDefaultText', 'Default Label Name');", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
            ' No div_DefaultLabel.html call is made here or in CHECKBOXLIST, so the caption keeps
            ' whatever text it currently shows. The pipe-separated option list is loaded as one
            ' string into txtDefaultText.
            Case "RADIOBUTTONLIST"
                OptControlType.Value = "radbtnlist"
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, "ToolTipSet('txtDefaultText', 'seperate your options with  """ & "|" & """,  eg: """ & "|option1|option2|...""');", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').addClass('Mandatory');", False)
            ' Same handling as RADIOBUTTONLIST, including the Mandatory class on txtDefaultText,
            ' with "chkboxlist" as the client type value.
            Case "CHECKBOXLIST"
                OptControlType.Value = "chkboxlist"
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, "ToolTipSet('txtDefaultText', 'seperate your options with  """ & "|" & """,  eg: """ & "|option1|option2|...""');", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').addClass('Mandatory');", False)
            ' A separator has no settings. Every editor field is hidden and txtDefaultText is
            ' emptied, so it posts back "" rather than text from an earlier control.
            Case "SEPERATOR"
                OptControlType.Value = "seperator"
                txtDefaultText.Value = ""
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
            ' Stored data goes to txtoutputdata rather than the default box, and txtDefaultText is
            ' emptied. The predefined-object picker, the output box and btnAddObject are shown.
            Case "OBJECT"
                OptControlType.Value = "predefinedobject"
                txtDefaultText.Value = ""
                txtoutputdata.Value = _EMRIPDynPageLayOut.EdcControlData

                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
                _genFun.RunScript(Me, "$('#div_PredefinedObject').show();", False)
                _genFun.RunScript(Me, "$('#SelPredefinedObject').show();", False)
                _genFun.RunScript(Me, "$('#divoutputdata').show();", False)
                _genFun.RunScript(Me, "$('#txtoutputdata').show();", False)
                _genFun.RunScript(Me, "$('#btnAddObject').show();", False)
            ' Like OBJECT, the stored data goes into txtoutputdata, but the web-page picker is
            ' shown instead of the predefined-object picker.
            Case "PAGE"
                OptControlType.Value = "webpage"
                txtDefaultText.Value = ""
                txtoutputdata.Value = _EMRIPDynPageLayOut.EdcControlData

                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
                _genFun.RunScript(Me, "$('#div_WebPageLabel').show();", False)
                _genFun.RunScript(Me, "$('#selwebpage').show();", False)
                _genFun.RunScript(Me, "$('#btnAddObject').show();", False)
                _genFun.RunScript(Me, "$('#divoutputdata').show();", False)
                _genFun.RunScript(Me, "$('#txtoutputdata').show();", False)
                ' Browsers do not submit disabled inputs with a form, so while this attribute is
                ' set txtControlLabel's value is not posted back.
                _genFun.RunScript(Me, "$('#txtControlLabel').attr('disabled','disabled');", False)
                ' selwebpage is set from EdcDesc, the same description already loaded into
                ' txtControlLabel, so the selected page and the disabled label show the same
                ' value.
                selwebpage.Value = _EMRIPDynPageLayOut.EdcDesc

            ' IMAGE and IMAGEEDITOR differ only in the client type value. Both put the stored data
            ' into txtoutputdata, show the upload elements and hide the object and web-page
            ' pickers.
            Case "IMAGE"
                OptControlType.Value = "image"
                txtoutputdata.Value = _EMRIPDynPageLayOut.EdcControlData
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
                _genFun.RunScript(Me, "$('#div_WebPageLabel').hide();", False)
                _genFun.RunScript(Me, "$('#selwebpage').hide();", False)
                _genFun.RunScript(Me, "$('#btnAddObject').hide();", False)
                _genFun.RunScript(Me, "$('#divoutputdata').show();", False)
                _genFun.RunScript(Me, "$('#txtoutputdata').show();", False)
                _genFun.RunScript(Me, "$('#div_UploadImage').show();", False)
                _genFun.RunScript(Me, "$('#fileup').show();", False)
                _genFun.RunScript(Me, "$('#spfile').show();", False)

            ' Same scripts and fields as IMAGE, with "imageeditor" as the client type value.
            Case "IMAGEEDITOR"
                OptControlType.Value = "imageeditor"
                txtoutputdata.Value = _EMRIPDynPageLayOut.EdcControlData
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
                _genFun.RunScript(Me, "$('#div_WebPageLabel').hide();", False)
                _genFun.RunScript(Me, "$('#selwebpage').hide();", False)
                _genFun.RunScript(Me, "$('#btnAddObject').hide();", False)
                _genFun.RunScript(Me, "$('#divoutputdata').show();", False)
                _genFun.RunScript(Me, "$('#txtoutputdata').show();", False)
                _genFun.RunScript(Me, "$('#div_UploadImage').show();", False)
                _genFun.RunScript(Me, "$('#fileup').show();", False)
                _genFun.RunScript(Me, "$('#spfile').show();", False)

            ' The picker and caption are driven by SelFormControl rather than any text box.
            ' txtDefaultText is emptied, and the object pickers and output box are hidden.
            Case "PRIORFORMCONTROL"
                OptControlType.Value = "priorformcontrol"
                txtDefaultText.Value = ""
                ' The stored data selects the referenced form control in SelFormControl. That
                ' select is marked Mandatory and captioned 'Prior Form Object'.
                SelFormControl.Value = _EMRIPDynPageLayOut.EdcControlData

                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#txtoutputdata').hide();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
                _genFun.RunScript(Me, "$('#div_PredefinedObject').hide();", False)
                _genFun.RunScript(Me, "$('#SelPredefinedObject').hide();", False)
                _genFun.RunScript(Me, "$('#divoutputdata').hide();", False)
                _genFun.RunScript(Me, "$('#txtoutputdata').hide();", False)
                _genFun.RunScript(Me, "$('#btnAddObject').hide();", False)
                _genFun.RunScript(Me, "$('#SelFormControl').addClass('Mandatory');", False)
                _genFun.RunScript(Me, "$('#SelFormControl').show();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Prior Form Object');", False)

            ' The stored data is the label's text. It is loaded into txtDefaultText with the
            ' caption 'Label Text' and a matching tooltip.
            Case "LABEL"
                OptControlType.Value = "label"
                txtDefaultText.Value = _EMRIPDynPageLayOut.EdcControlData
                _genFun.RunScript(Me, "$('.trMandatory').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').show();", False)
                _genFun.RunScript(Me, "$('#div_AltDefaultLabel').hide();", False)
                _genFun.RunScript(Me, "$('#txtDefaultText').show();", False)
                _genFun.RunScript(Me, "ToolTipSet('txtDefaultText', 'Enter Text For Label');", False)
                _genFun.RunScript(Me, "$('#selDefaultDateFormat').hide();", False)
                _genFun.RunScript(Me, "$('#txtAltDefaultText').hide();", False)
                _genFun.RunScript(Me, "$('#OptDefaultValue').hide();", False)
                _genFun.RunScript(Me, "$('#chkDispSntnse').hide();", False)
                _genFun.RunScript(Me, "$('#div_DefaultLabel').html('Label Text');", False)
                ' LABEL is the only case that removes the Mandatory class from txtDefaultText.
                ' Cases that neither add nor remove it leave the class as it currently is on the
                ' client.
                _genFun.RunScript(Me, "$('#txtDefaultText').removeClass('Mandatory');", False)
        End Select
        ' The editor panel is rendered after the Select, so it appears for every type, including
        ' one no Case matched.
        div_CreateControl.Visible = True
        ' Server-side Focus makes the rendered page put the cursor in the label box when it loads.
        txtControlLabel.Focus()
        ' These two hidden fields are emptied after every load, whatever the type, so the reload
        ' always finishes with both set to "".
        hdnCurObjectId.Value = ""
        hdnInsertAction.Value = ""
    End Sub

End Class
