' Builds the server-side markup for one labelled section of a designer page. CreateNewDiv makes
' the section's wrapping div and puts a header from CreateDivHeaderLabel inside it as the div's
' first child. The header is a one-cell table holding the section title and a toolbar of five
' image buttons. The div id and each button's data-cntrid are built from the same id argument,
' which ties the toolbar to its section in the rendered HTML.
#Region " Imports "

Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
#End Region

Partial Class EMR_EMRIPDynamicPageGenerationMaster
    Inherits System.Web.UI.Page

#Region " User Defined Methods "

#Region " DESIGN "


#Region " Builds "
#Region " Design Controls "
    ''' <summary>
    ''' The id attribute is written only when _divId is non-empty, as "divfor_" plus the id; for
    ''' example, "12" gives "divfor_12". The label is proper-cased before display, so "PATIENT
    ''' HISTORY" shows as "Patient History".
    ''' </summary>
    Private Function CreateNewDiv(ByVal labelName As String, Optional ByVal _divId As String = "", Optional ByVal divVisible As String = "", Optional ByVal Accordion As Boolean = False) As HtmlControls.HtmlGenericControl
        Dim newDiv As New HtmlControls.HtmlGenericControl("div")
        If Not String.IsNullOrEmpty(_divId) Then
            newDiv.Attributes.Add("ID", "divfor_" & _divId)
        End If

        ' With Accordion set, the div gets one extra "Accordion" class on top of the shared
        ' DivLabel and LGBorder classes.
        If Accordion = True Then
            newDiv.Attributes.Add("Class", "DivLabel Accordion  LGBorder")
        Else
            newDiv.Attributes.Add("Class", "DivLabel  LGBorder")
        End If

        ' Only the exact string "<F>" hides the section, using an inline display:none. Any other
        ' value, including the default, leaves it visible.
        If divVisible = "<F>" Then
            newDiv.Attributes.Add("style", "display:none")
        End If

        newDiv.Controls.Add(CreateDivHeaderLabel(StrConv(labelName, VbStrConv.ProperCase), _divId))


        Return newDiv
    End Function
    ''' <summary>
    ''' Returns a one-row, one-cell table. The cell holds the label text, followed by a tooltip div
    ''' that contains a list of five action buttons.
    ''' </summary>
    Private Function CreateDivHeaderLabel(ByVal LblName As String, Optional ByVal _ControlId As String = "") As HtmlControls.HtmlTable

        Try

            Dim newHtmlTable As New HtmlControls.HtmlTable()
            Dim newTR As New HtmlControls.HtmlTableRow()

            Dim newTD As New HtmlControls.HtmlTableCell()

            Dim newImgMoveUp As New HtmlControls.HtmlGenericControl("img")
            Dim newImgMoveDown As New HtmlControls.HtmlGenericControl("img")
            Dim newImgSetting As New HtmlControls.HtmlGenericControl("img")
            Dim newImgInsBefore As New HtmlControls.HtmlGenericControl("img")
            Dim newImgInsAfter As New HtmlControls.HtmlGenericControl("img")

            ' New Tool Tip 

            Dim newToolTipDiv As New HtmlControls.HtmlGenericControl("div")
            newToolTipDiv.Attributes.Add("class", "divToolTip")
            Dim NewUlContainer As New HtmlControls.HtmlGenericControl("ul")
            Dim newLiInsB As New HtmlControls.HtmlGenericControl("li")
            Dim newLiMoveUp As New HtmlControls.HtmlGenericControl("li")
            Dim newLiSetting As New HtmlControls.HtmlGenericControl("li")
            Dim newLiMoveDwn As New HtmlControls.HtmlGenericControl("li")
            Dim newLiInsAfter As New HtmlControls.HtmlGenericControl("li")
            Dim spanInsBefore As New HtmlControls.HtmlGenericControl("span")
            Dim spanMoveUp As New HtmlControls.HtmlGenericControl("span")
            Dim spanSetting As New HtmlControls.HtmlGenericControl("span")
            Dim spanMoveDown As New HtmlControls.HtmlGenericControl("span")
            Dim SpanInsertAfter As New HtmlControls.HtmlGenericControl("span")

            ' Each button's caption is placed in a span with the TextHide class. The matching
            ' image repeats the same words in its title attribute.
            spanInsBefore.InnerHtml = "Insert Before"
            spanMoveUp.InnerHtml = "Move Up"
            spanSetting.InnerHtml = "Settings"
            spanMoveDown.InnerHtml = "Move Down"
            SpanInsertAfter.InnerHtml = "Insert After"

            spanInsBefore.Attributes.Add("class", "TextHide")
            spanMoveUp.Attributes.Add("class", "TextHide")
            spanSetting.Attributes.Add("class", "TextHide")
            spanMoveDown.Attributes.Add("class", "TextHide")
            SpanInsertAfter.Attributes.Add("class", "TextHide")

            newLiInsB.Attributes.Add("class", "ToolTipLi")
            newLiMoveUp.Attributes.Add("class", "ToolTipLi")
            newLiSetting.Attributes.Add("class", "ToolTipLi")
            newLiMoveDwn.Attributes.Add("class", "ToolTipLi")
            newLiInsAfter.Attributes.Add("class", "ToolTipLi")

            ' The three edit actions share the btnControlEdit class and differ by their second
            ' class. The two insert actions have only their own class, and both use the same image
            ' file.
            newImgMoveDown.Attributes.Add("class", "btnControlEdit btnControlMoveDown")
            newImgMoveUp.Attributes.Add("class", "btnControlEdit btnControlMoveUp")
            newImgSetting.Attributes.Add("class", "btnControlEdit btnControlShowAddCntrl")
            newImgInsBefore.Attributes.Add("class", "btnInsertBefore")
            newImgInsAfter.Attributes.Add("class", "btnInsertAfter")
            newImgMoveDown.Attributes.Add("src", "../img/ArrowDown.png")
            newImgMoveUp.Attributes.Add("src", "../img/ArrowUp.png")
            newImgSetting.Attributes.Add("src", "../img/hammer.png")
            newImgInsBefore.Attributes.Add("src", "../img/Insert_before_after.png")
            newImgInsAfter.Attributes.Add("src", "../img/Insert_before_after.png")
            newImgMoveDown.Attributes.Add("title", "Move Down")
            newImgMoveUp.Attributes.Add("title", "Move Up")
            newImgSetting.Attributes.Add("title", "Settings")
            newImgInsBefore.Attributes.Add("title", "Insert Before")
            newImgInsAfter.Attributes.Add("title", "Insert After")

            ' Every button carries the same _ControlId in data-cntrid, so all five refer to the
            ' section passed in.
            newImgMoveDown.Attributes.Add("data-cntrid", _ControlId)
            newImgMoveUp.Attributes.Add("data-cntrid", _ControlId)
            newImgSetting.Attributes.Add("data-cntrid", _ControlId)
            newImgInsBefore.Attributes.Add("data-cntrid", _ControlId)
            newImgInsAfter.Attributes.Add("data-cntrid", _ControlId)

            newTD.Attributes.Add("Class", "TDisplay Control")
            ' Setting InnerText replaces the cell's child controls with the text, so it must come
            ' before the tooltip is added below or the toolbar would be wiped out.
            newTD.InnerText = LblName

            ' Each list item holds its image first and then its caption span.
            newLiInsB.Controls.Add(newImgInsBefore)
            newLiMoveUp.Controls.Add(newImgMoveUp)
            newLiSetting.Controls.Add(newImgSetting)
            newLiMoveDwn.Controls.Add(newImgMoveDown)
            newLiInsAfter.Controls.Add(newImgInsAfter)

            newLiMoveUp.Controls.Add(spanMoveUp)
            newLiMoveDwn.Controls.Add(spanMoveDown)
            newLiSetting.Controls.Add(spanSetting)
            newLiInsB.Controls.Add(spanInsBefore)
            newLiInsAfter.Controls.Add(SpanInsertAfter)

            ' The visible order is Insert Before, Move Up, Settings, Move Down, Insert After. This
            ' order is set by these Add calls, not by the order in which the items were declared.
            NewUlContainer.Controls.Add(newLiInsB)
            NewUlContainer.Controls.Add(newLiMoveUp)
            NewUlContainer.Controls.Add(newLiSetting)
            NewUlContainer.Controls.Add(newLiMoveDwn)
            NewUlContainer.Controls.Add(newLiInsAfter)
            newToolTipDiv.Controls.Add(NewUlContainer)

            ' The tooltip is appended after InnerText has been set, so it follows the label text
            ' inside the same cell.
            newTD.Controls.Add(newToolTipDiv)

            newTR.Controls.Add(newTD)

            newHtmlTable.Controls.Add(newTR)

            newHtmlTable.Attributes.Add("cellspacing", "0")

            Return newHtmlTable

        Catch ex As Exception
            ' If building the header fails, an empty table is returned instead. The caller still
            ' gets a child to add, but the section then has no title and no toolbar.
            Return New HtmlControls.HtmlTable

        End Try


    End Function

#End Region
#End Region

#End Region

#End Region

End Class
