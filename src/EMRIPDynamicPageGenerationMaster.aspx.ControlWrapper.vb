' Builds the editor wrapper for one dynamically generated form control. AddLabelForControl takes
' the control, an optional second control and a control-type string. It returns a "labelDiv" div
' that holds a name div, a value div and a toolbar div. The toolbar has five action images: insert
' before, move up, settings, move down and insert after. The type string decides where the label
' text and the controls go, and whether the layout uses floating divs or a one-row table. Every
' toolbar image carries the wrapped control's ID in a data-cntrid attribute, so whatever handles a
' click can tell which control it belongs to. If anything throws, the exception is logged and an
' empty HtmlTable is returned instead of the wrapper.
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Partial Class EMR_EMRIPDynamicPageGenerationMaster
    Inherits System.Web.UI.Page
#Region "DRAG AND CLONE ACTIONS"
    ''' <summary>
    ''' The control arguments are typed Object, so members such as ID, Attributes and checked are
    ''' resolved by late binding at run time. A control lacking a member that its branch uses ends
    ''' in the Catch block. _HtmlAltObj is read only by DROPDOWNFREETEXT, TEXTDROPDOWN and
    ''' DBLTEXTAREA. Every other type ignores it, so Nothing may be passed there. For those three
    ''' types, Nothing makes the Attributes call throw, and the caller gets the empty table.
    ''' </summary>
    Private Function AddLabelForControl(ByVal LblName As String, ByVal _htmlObj As Object, ByVal _ControlType As String, ByVal _HtmlAltObj As Object) As Object
        Try
            Dim ctrlDiv As New HtmlGenericControl("div")
            ctrlDiv.Attributes.Add("class", "labelDiv")
            ' Late-bound member names are not case-sensitive in Visual Basic, so .id here and .ID
            ' below read the same property. For example, a control with ID "txtAge" gets a wrapper
            ' with id "divLabeltxtAge".
            ctrlDiv.Attributes.Add("id", "divLabel" & _htmlObj.id)

            ' The table, row and cell are only filled by the table-based branches
            ' CHECKTEXTBOXSMALL, NEWBUTTON, NEWLABEL and FULLABEL. In every other branch they are
            ' created but never attached.
            Dim ctrlTab As New HtmlTable
            Dim ctrlTR As New HtmlTableRow
            Dim ctrlTD As HtmlTableCell


            ' CtrlNamediv shows the label text and CtrlValueDiv holds the control itself. Several
            ' branches hide the name div and widen the value div when the control carries its own
            ' caption.
            Dim CtrlNamediv As New HtmlGenericControl("div")
            'Class="RightDiv"
            Dim CtrlValueDiv As New HtmlGenericControl("div")
            ' The toolbar container is always appended to the wrapper last. In the four
            ' table-based branches the images are put straight into it instead of into the list
            ' items.
            Dim ToolTipDiv As New HtmlGenericControl("div")

            Dim ToolTipUL As New HtmlGenericControl("ul")


            ' The five list items are appended to the list in a fixed order further down: insert
            ' before, move up, settings, move down, insert after.
            Dim ToolTipPlusLI As New HtmlGenericControl("li")
            Dim ToolTipUpLI As New HtmlGenericControl("li")
            Dim ToolTipPenLI As New HtmlGenericControl("li")
            Dim ToolTipDownLI As New HtmlGenericControl("li")
            Dim ToolTipMinusLI As New HtmlGenericControl("li")

            'ToolTipSpan is used to show Text in Tool Tip
            Dim ToolTipSpanPlus As New HtmlGenericControl("span")
            Dim ToolTipSpanUp As New HtmlGenericControl("span")
            Dim ToolTipSpanPen As New HtmlGenericControl("span")
            Dim ToolTipSpanDown As New HtmlGenericControl("span")
            Dim ToolTipSpanMinus As New HtmlGenericControl("span")

            ' These captions match the title attributes set on the images below. Change both
            ' places together so the tooltip text and the hover title agree.
            ToolTipSpanPlus.InnerHtml = "Insert Before"
            ToolTipSpanUp.InnerHtml = "Move Up"
            ToolTipSpanPen.InnerHtml = "Settings"
            ToolTipSpanDown.InnerHtml = "Move Down"
            ToolTipSpanMinus.InnerHtml = "Insert After"

            ' AttributeCollection.Add overwrites an existing key instead of appending. A branch
            ' that sets "class" or "style" again therefore replaces these values, and the last
            ' call wins.
            CtrlNamediv.Attributes.Add("class", "LeftDiv")
            CtrlValueDiv.Attributes.Add("class", "RightDiv")
            ToolTipDiv.Attributes.Add("class", "divToolTip")


            ' The image elements are built as generic "img" tags, so only the attributes set here
            ' are rendered.
            Dim ImgUp As New HtmlGenericControl("img")
            Dim ImgDown As New HtmlGenericControl("img")
            Dim ImgPen As New HtmlGenericControl("img")
            Dim ImgPlus As New HtmlGenericControl("img")
            Dim ImgMinus As New HtmlGenericControl("img")

            'Setting up the appropriate classes for the buttons, to enable them while dragging the right controls
            ImgDown.Attributes.Add("class", "btnControlEdit btnControlMoveDown")
            ImgUp.Attributes.Add("class", "btnControlEdit btnControlMoveUp")
            ImgPen.Attributes.Add("class", "btnControlEdit btnControlShowAddCntrl")
            ' Insert before and insert after share one image file and differ only by class.
            ' Neither has the btnControlEdit class that the other three carry, so selectors on
            ' that class don't match them.
            ImgPlus.Attributes.Add("class", "btnInsertBefore")
            ImgMinus.Attributes.Add("class", "btnInsertAfter")

            ' The image paths are relative and go one folder up, so they resolve correctly only
            ' when the page is served from a folder one level below the img folder.
            ImgDown.Attributes.Add("src", "../img/ArrowDown.png")
            ImgUp.Attributes.Add("src", "../img/ArrowUp.png")
            ImgPen.Attributes.Add("src", "../img/hammer.png")
            ImgPlus.Attributes.Add("src", "../img/Insert_before_after.png")
            ImgMinus.Attributes.Add("src", "../img/Insert_before_after.png")

            ''Setting up the titles in tooltip with appropriate names
            ImgDown.Attributes.Add("title", "Move Down")
            ImgUp.Attributes.Add("title", "Move Up")
            ImgPen.Attributes.Add("title", "Settings")
            ImgPlus.Attributes.Add("title", "Insert Before")
            ImgMinus.Attributes.Add("title", "Insert After")


            'Added for Editing,Moving UP,Down,Inserting .

            ImgUp.Attributes.Add("data-cntrid", CStr(_htmlObj.ID))
            ImgDown.Attributes.Add("data-cntrid", CStr(_htmlObj.ID))
            ImgPen.Attributes.Add("data-cntrid", CStr(_htmlObj.ID))
            ImgPlus.Attributes.Add("data-cntrid", CStr(_htmlObj.ID))
            ImgMinus.Attributes.Add("data-cntrid", CStr(_htmlObj.ID))


            ' All five caption spans share TextHide; whether they are visible is left to the
            ' stylesheet.
            ToolTipSpanPlus.Attributes.Add("class", "TextHide")
            ToolTipSpanUp.Attributes.Add("class", "TextHide")
            ToolTipSpanPen.Attributes.Add("class", "TextHide")
            ToolTipSpanDown.Attributes.Add("class", "TextHide")
            ToolTipSpanMinus.Attributes.Add("class", "TextHide")

            ' Each list item gets the same class so the toolbar entries are styled alike
            ' regardless of which action they hold.
            ToolTipPlusLI.Attributes.Add("class", "ToolTipLi")
            ToolTipUpLI.Attributes.Add("class", "ToolTipLi")
            ToolTipPenLI.Attributes.Add("class", "ToolTipLi")
            ToolTipDownLI.Attributes.Add("class", "ToolTipLi")
            ToolTipMinusLI.Attributes.Add("class", "ToolTipLi")

            'Controls to be filled on the basis of the type of output required.
            Select Case _ControlType
                Case "JUMPCHECKBOX"
                    ' The checkbox and its caption span are nested in a label element, so clicking
                    ' the caption text toggles the box. For this type the value div stays empty
                    ' and everything sits in the name div.
                    Dim _MainDiv As New HtmlGenericControl("div")
                    _MainDiv.Attributes.Add("class", "ck-button")
                    Dim labelCheck As New HtmlGenericControl("Label")
                    Dim SpanLbl As New HtmlGenericControl("span")
                    SpanLbl.InnerText = LblName
                    labelCheck.Controls.Add(_htmlObj)
                    labelCheck.Controls.Add(SpanLbl)
                    _MainDiv.Controls.Add(labelCheck)

                    CtrlNamediv.Attributes.Add("class", "LeftDiv JumpCheckBox")
                    CtrlNamediv.Controls.Add(_MainDiv)

                    ' The late-bound checked read needs a control that exposes Checked. The two
                    ' branches rewrite the class set just above, so True gives "LeftDiv
                    ' JumpCheckBox" and False gives "LeftDiv JumpUnCheckBox".
                    If _htmlObj.checked = True Then
                        CtrlNamediv.Attributes.Add("class", "LeftDiv JumpCheckBox")
                    Else
                        CtrlNamediv.Attributes.Add("class", "LeftDiv JumpUnCheckBox")
                    End If

                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)

                Case "BUTTONCHECKBOX"

                    ' The name text is kept but hidden, because the caption is rendered beside the
                    ' checkbox inside the "ck-buttonBox" div. The value div then takes the full
                    ' width.
                    CtrlNamediv.InnerText = LblName
                    CtrlNamediv.Attributes.Add("style", "display:none")

                    Dim _MainDiv As New HtmlGenericControl("div")
                    Dim labelCheck As New HtmlGenericControl("Label")
                    Dim SpanLbl As New HtmlGenericControl("span")
                    SpanLbl.InnerText = LblName
                    labelCheck.Controls.Add(_htmlObj)
                    labelCheck.Controls.Add(SpanLbl)
                    _MainDiv.Attributes.Add("class", "ck-buttonBox")
                    _MainDiv.Controls.Add(labelCheck)
                    CtrlValueDiv.Controls.Add(_MainDiv)
                    CtrlValueDiv.Attributes.Add("style", "width:100%")

                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)

                ' A section div needs no separate name column, so the name is hidden and the
                ' wrapped div spans the full width.
                Case "NEWDIV"

                    CtrlNamediv.InnerText = LblName
                    CtrlNamediv.Attributes.Add("style", "display:none")

                    CtrlValueDiv.Controls.Add(_htmlObj)
                    CtrlValueDiv.Attributes.Add("style", "width:100%;")

                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)

                Case "CHECKTEXTBOX"


                    ' A server CheckBox is paired with the control, and its ID is built from the
                    ' control's. For example, "txtNote" gives "chkForTextBox_txtNote", so code
                    ' that finds the checkbox must build the same prefix.
                    Dim _chckBx As New CheckBox
                    _chckBx.ID = "chkForTextBox_" & _htmlObj.ID
                    _chckBx.CssClass = "checktextbox"

                    Dim _lblText As New Label
                    ' Label.Text is written out without encoding, unlike InnerText on the generic
                    ' divs. The label name is therefore encoded here by hand to keep markup in the
                    ' name from being rendered.
                    _lblText.Text = HttpUtility.HtmlEncode(LblName)
                    CtrlNamediv.Controls.Add(_chckBx)
                    CtrlNamediv.Controls.Add(_lblText)
                    ' This sets the whole style attribute, so any inline style already on the
                    ' control is replaced and not merged.
                    _htmlObj.Attributes.Add("style", "width: 80%; overflow: hidden; height: 20px;")
                    CtrlValueDiv.Controls.Add(_htmlObj)

                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)

                Case "CHECKTEXTBOXSMALL"

                    ' A one-row, two-cell table is built. The first cell holds the checkbox and
                    ' the encoded name, and the second holds the control plus the toolbar div. The
                    ' name div is left empty, and unlike CHECKTEXTBOX the checkbox gets no
                    ' CssClass.
                    Dim _chckBx As New CheckBox
                    _chckBx.ID = "chkForTextBox_" & _htmlObj.ID
                    ctrlTD = New HtmlTableCell()
                    ctrlTD.Controls.Add(_chckBx)
                    Dim _lblText As New Label
                    _lblText.Text = HttpUtility.HtmlEncode(LblName)
                    ctrlTD.Controls.Add(_lblText)
                    ctrlTR.Controls.Add(ctrlTD)

                    ctrlTD = New HtmlTableCell()
                    ctrlTD.Controls.Add(_htmlObj)


                    'To Add Toooltip for each Image.
                    ToolTipDiv.Controls.Add(ImgPlus)
                    ToolTipDiv.Controls.Add(ImgUp)
                    ToolTipDiv.Controls.Add(ImgPen)
                    ToolTipDiv.Controls.Add(ImgDown)
                    ToolTipDiv.Controls.Add(ImgMinus)

                    ' Because the images were added straight into ToolTipDiv, the list items built
                    ' later hold only their caption spans in this branch.
                    ctrlTD.Controls.Add(ToolTipDiv)

                    ctrlTR.Controls.Add(ctrlTD)
                    ctrlTab.Controls.Add(ctrlTR)
                    CtrlValueDiv.Controls.Add(ctrlTab)
                ' The main control comes first and the second control second. Each sits in its own
                ' left-floating div, so they line up side by side, and the second one gets a left
                ' margin as a gap.
                Case "DROPDOWNFREETEXT"

                    CtrlNamediv.InnerText = LblName

                    Dim dv As New HtmlGenericControl("div")
                    dv.Controls.Add(_htmlObj)
                    dv.Style.Add("float", "left")
                    dv.Style.Add("position", "relative")
                    CtrlValueDiv.Controls.Add(dv)

                    ' The variable dv is reused for the second float. The first div is already in
                    ' CtrlValueDiv's collection, so replacing the reference does not remove it.
                    dv = New HtmlGenericControl("div")
                    dv.Style.Add("float", "left")
                    dv.Style.Add("position", "relative")
                    _HtmlAltObj.Attributes.Add("Style", "margin-left:10px")
                    dv.Controls.Add(_HtmlAltObj)
                    CtrlValueDiv.Controls.Add(dv)

                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)
                ' This is the mirror of DROPDOWNFREETEXT: the second control is placed first, with
                ' a right margin, and the main control follows it.
                Case "TEXTDROPDOWN"
                    CtrlNamediv.InnerText = LblName
                    Dim dv As New HtmlGenericControl("div")
                    dv.Style.Add("float", "left")
                    dv.Style.Add("position", "relative")
                    _HtmlAltObj.Attributes.Add("Style", "margin-right:10px")
                    dv.Controls.Add(_HtmlAltObj)
                    CtrlValueDiv.Controls.Add(dv)


                    dv = New HtmlGenericControl("div")
                    dv.Controls.Add(_htmlObj)
                    dv.Style.Add("float", "left")
                    dv.Style.Add("position", "relative")


                    CtrlValueDiv.Controls.Add(dv)


                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)

                ' Two controls split the value area into halves. The first floats left and the
                ' second floats right, each 50% wide, and each control fills 95% of its half,
                ' which leaves a small gap between them.
                Case "DBLTEXTAREA"
                    CtrlNamediv.InnerText = LblName

                    Dim dv As New HtmlGenericControl("div")
                    dv.Style.Add("float", "left")
                    dv.Style.Add("width", "50%")
                    dv.Style.Add("position", "relative")
                    _htmlObj.Attributes.Add("style", "width: 95%; height: 20px;")
                    dv.Controls.Add(_htmlObj)
                    CtrlValueDiv.Controls.Add(dv)


                    dv = New HtmlGenericControl("div")
                    dv.Style.Add("float", "right")
                    dv.Style.Add("width", "50%")
                    dv.Style.Add("position", "relative")
                    _HtmlAltObj.Attributes.Add("style", "width: 95%; height: 20px;")
                    dv.Controls.Add(_HtmlAltObj)
                    CtrlValueDiv.Controls.Add(dv)

                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)
                ' NORMALCHECKBOX, DROPDOWN and DROPDOWNLISTS render exactly as Case Else does: a
                ' visible name and the control in the value div.
                Case "NORMALCHECKBOX"

                    CtrlNamediv.InnerText = LblName

                    CtrlValueDiv.Controls.Add(_htmlObj)

                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)

                Case "DROPDOWN"
                    CtrlNamediv.InnerText = LblName

                    CtrlValueDiv.Controls.Add(_htmlObj)


                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)

                Case "DROPDOWNLISTS"
                    CtrlNamediv.InnerText = LblName

                    CtrlValueDiv.Controls.Add(_htmlObj)


                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)
                ' A server Button named "btn_" plus the control ID goes in the first cell, with no
                ' text set. LblName is not used in this branch, and the name div stays empty.
                Case "NEWBUTTON"

                    Dim _Newbtn As New Button
                    _Newbtn.ID = "btn_" & _htmlObj.ID
                    ctrlTD = New HtmlTableCell()
                    ctrlTD.Controls.Add(_Newbtn)
                    ctrlTR.Controls.Add(ctrlTD)
                    ctrlTD = New HtmlTableCell()
                    ctrlTD.Controls.Add(_htmlObj)


                    'To Add Toooltip for each Image.
                    ToolTipDiv.Controls.Add(ImgPlus)
                    ToolTipDiv.Controls.Add(ImgUp)
                    ToolTipDiv.Controls.Add(ImgPen)
                    ToolTipDiv.Controls.Add(ImgDown)
                    ToolTipDiv.Controls.Add(ImgMinus)

                    ctrlTD.Controls.Add(ToolTipDiv)

                    ctrlTR.Controls.Add(ctrlTD)
                    ctrlTab.Controls.Add(ctrlTR)
                    CtrlValueDiv.Controls.Add(ctrlTab)

                ' A server Label named "lbl_" plus the control ID holds the encoded name in the
                ' first cell. The control and the toolbar share the second cell.
                Case "NEWLABEL"
                    Dim lbl As New Label
                    lbl.ID = "lbl_" & _htmlObj.ID
                    lbl.Text = HttpUtility.HtmlEncode(LblName)

                    ctrlTD = New HtmlTableCell()
                    ctrlTD.Controls.Add(lbl)
                    ctrlTR.Controls.Add(ctrlTD)
                    ctrlTD = New HtmlTableCell()
                    ctrlTD.Controls.Add(_htmlObj)


                    'To Add Toooltip for each Image.
                    ToolTipDiv.Controls.Add(ImgPlus)
                    ToolTipDiv.Controls.Add(ImgUp)
                    ToolTipDiv.Controls.Add(ImgPen)
                    ToolTipDiv.Controls.Add(ImgDown)
                    ToolTipDiv.Controls.Add(ImgMinus)

                    ctrlTD.Controls.Add(ToolTipDiv)

                    ctrlTR.Controls.Add(ctrlTD)
                    ctrlTab.Controls.Add(ctrlTR)
                    CtrlValueDiv.Controls.Add(ctrlTab)
                ' FULLABEL builds the same table as NEWLABEL, step for step, so any layout change
                ' meant for both must be made in both branches.
                Case "FULLABEL"
                    Dim lbl As New Label
                    lbl.ID = "lbl_" & _htmlObj.ID
                    lbl.Text = HttpUtility.HtmlEncode(LblName)

                    ctrlTD = New HtmlTableCell()
                    ctrlTD.Controls.Add(lbl)
                    ctrlTR.Controls.Add(ctrlTD)
                    ctrlTD = New HtmlTableCell()
                    ctrlTD.Controls.Add(_htmlObj)


                    'To Add Toooltip for each Image.
                    ToolTipDiv.Controls.Add(ImgPlus)
                    ToolTipDiv.Controls.Add(ImgUp)
                    ToolTipDiv.Controls.Add(ImgPen)
                    ToolTipDiv.Controls.Add(ImgDown)
                    ToolTipDiv.Controls.Add(ImgMinus)

                    ctrlTD.Controls.Add(ToolTipDiv)

                    ctrlTR.Controls.Add(ctrlTD)
                    ctrlTab.Controls.Add(ctrlTR)
                    CtrlValueDiv.Controls.Add(ctrlTab)
                ' RADIOBUTTONLIST and CHECKBOXLIST also use the plain Case Else layout.
                Case "RADIOBUTTONLIST"
                    CtrlNamediv.InnerText = LblName

                    CtrlValueDiv.Controls.Add(_htmlObj)


                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)
                Case "CHECKBOXLIST"
                    CtrlNamediv.InnerText = LblName

                    CtrlValueDiv.Controls.Add(_htmlObj)


                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)
                ' SEPERATOR, OBJECT, PAGE, PRIORFORMCONTROL and IMAGE all hide the name div and
                ' give the value div the full width. The name text is still set, so it remains in
                ' the markup.
                Case "SEPERATOR"
                    CtrlNamediv.InnerText = LblName

                    CtrlNamediv.Attributes.Add("style", "display:none")
                    CtrlValueDiv.Controls.Add(_htmlObj)
                    CtrlValueDiv.Attributes.Add("style", "width:100%;")

                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)
                Case "OBJECT"
                    CtrlNamediv.InnerText = LblName

                    CtrlNamediv.Attributes.Add("style", "display:none")
                    CtrlValueDiv.Controls.Add(_htmlObj)
                    CtrlValueDiv.Attributes.Add("style", "width:100%;")

                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)

                Case "PAGE"
                    CtrlNamediv.InnerText = LblName

                    CtrlNamediv.Attributes.Add("style", "display:none")
                    CtrlValueDiv.Controls.Add(_htmlObj)
                    CtrlValueDiv.Attributes.Add("style", "width:100%;")

                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)
                Case "PRIORFORMCONTROL"
                    CtrlNamediv.InnerText = LblName

                    CtrlNamediv.Attributes.Add("style", "display:none;")
                    CtrlValueDiv.Controls.Add(_htmlObj)
                    CtrlValueDiv.Attributes.Add("style", "width:100%;")

                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)
                Case "IMAGE"
                    CtrlNamediv.InnerText = LblName

                    CtrlNamediv.Attributes.Add("style", "display:none")
                    CtrlValueDiv.Controls.Add(_htmlObj)
                    CtrlValueDiv.Attributes.Add("style", "width:100%;")

                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)
                ' The extra position:relative div makes the wrapper the containing block for any
                ' absolutely positioned children of the control, so they are placed relative to
                ' it.
                Case "IMAGEEDITOR", "IMAGEDRAW"
                    Dim dv As New HtmlGenericControl("div")
                    CtrlNamediv.InnerText = LblName

                    CtrlNamediv.Attributes.Add("style", "display:none")
                    dv.Attributes.Add("style", "position:relative;")
                    dv.Controls.Add(_htmlObj)
                    CtrlValueDiv.Controls.Add(dv)
                    CtrlValueDiv.Attributes.Add("style", "width:100%;")

                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)

                ' The fixed 20px height and hidden overflow replace any inline style the text area
                ' already had.
                Case "TEXTAREA"
                    CtrlNamediv.InnerText = LblName
                    _htmlObj.Attributes.Add("style", "width: 97%; overflow: hidden; height: 20px;")
                    CtrlValueDiv.Controls.Add(_htmlObj)
                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)
                ' LABEL uses the plain layout too: a visible name and the control in the value
                ' div.
                Case "LABEL"
                    CtrlNamediv.InnerText = LblName

                    CtrlValueDiv.Controls.Add(_htmlObj)


                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)

                ' Any type string not listed above, including one that differs only in spelling,
                ' ends here with a visible name beside the control.
                Case Else
                    CtrlNamediv.InnerText = LblName

                    CtrlValueDiv.Controls.Add(_htmlObj)


                    'To Add Toooltip for each Image.
                    ToolTipPlusLI.Controls.Add(ImgPlus)
                    ToolTipUpLI.Controls.Add(ImgUp)
                    ToolTipPenLI.Controls.Add(ImgPen)
                    ToolTipDownLI.Controls.Add(ImgDown)
                    ToolTipMinusLI.Controls.Add(ImgMinus)
            End Select

            ' The captions are appended after the images, so each list item reads image then
            ' caption. In the table-based branches each list item holds only its caption.
            ToolTipUpLI.Controls.Add(ToolTipSpanUp)
            ToolTipDownLI.Controls.Add(ToolTipSpanDown)
            ToolTipPenLI.Controls.Add(ToolTipSpanPen)
            ToolTipPlusLI.Controls.Add(ToolTipSpanPlus)
            ToolTipMinusLI.Controls.Add(ToolTipSpanMinus)

            ' This sets the toolbar order on screen: insert before, move up, settings, move down,
            ' insert after.
            ToolTipUL.Controls.Add(ToolTipPlusLI)
            ToolTipUL.Controls.Add(ToolTipUpLI)
            ToolTipUL.Controls.Add(ToolTipPenLI)
            ToolTipUL.Controls.Add(ToolTipDownLI)
            ToolTipUL.Controls.Add(ToolTipMinusLI)

            ' The list is appended after any images put straight into ToolTipDiv, so in
            ' table-based branches the images come before the captions.
            ToolTipDiv.Controls.Add(ToolTipUL)

            ' A control has only one parent in ASP.NET, so adding ToolTipDiv here takes it out of
            ' the table cell it was given in the table-based branches. The wrapper's final order
            ' is name, value, toolbar.
            ctrlDiv.Controls.Add(CtrlNamediv)
            ctrlDiv.Controls.Add(CtrlValueDiv)
            ctrlDiv.Controls.Add(ToolTipDiv)

            ' The function returns by assigning to its own name. The declared return type is
            ' Object, so this div and the HtmlTable from the Catch block both pass without a cast.
            AddLabelForControl = ctrlDiv

        Catch ex As Exception
            ' Errors are logged, not rethrown. The caller receives an empty HtmlTable.
            _genFun.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' A table is returned here where the normal path returns a div, so a caller that casts
            ' the result to a div-specific type would fail on this path.
            AddLabelForControl = New System.Web.UI.HtmlControls.HtmlTable
        End Try
    End Function
#End Region

End Class
