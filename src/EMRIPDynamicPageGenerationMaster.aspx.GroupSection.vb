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
    Private Function CreateNewDiv(ByVal labelName As String, Optional ByVal _divId As String = "", Optional ByVal divVisible As String = "", Optional ByVal Accordion As Boolean = False) As HtmlControls.HtmlGenericControl
        Dim newDiv As New HtmlControls.HtmlGenericControl("div")
        ' The id is written as a raw attribute rather than the control's ID, so it reaches the
        ' page as "divfor_" plus the id with no naming-container prefix. With no _divId the div
        ' gets no id at all.
        If Not String.IsNullOrEmpty(_divId) Then
            newDiv.Attributes.Add("ID", "divfor_" & _divId)
        End If

        If Accordion = True Then
            newDiv.Attributes.Add("Class", "DivLabel Accordion  LGBorder")
        Else
            newDiv.Attributes.Add("Class", "DivLabel  LGBorder")
        End If

        ' Only the exact marker "<F>" hides the section; an empty or any other value leaves it
        ' shown.
        If divVisible = "<F>" Then
            newDiv.Attributes.Add("style", "display:none")
        End If

        ' Proper case turns "VITAL SIGNS" into "Vital Signs". The header gets the same _divId, so
        ' its buttons point at this section.
        newDiv.Controls.Add(CreateDivHeaderLabel(StrConv(labelName, VbStrConv.ProperCase), _divId))


        Return newDiv
    End Function
    ''' <summary>
    ''' Builds a one-row, one-cell table holding the section title and a hover toolbar of five
    ''' buttons.
    ''' </summary>
    Private Function CreateDivHeaderLabel(ByVal LblName As String, Optional ByVal _ControlId As String = "") As HtmlControls.HtmlTable

        Try

            Dim newHtmlTable As New HtmlControls.HtmlTable()
            Dim newTR As New HtmlControls.HtmlTableRow()

            Dim newTD3 As New HtmlControls.HtmlTableCell()

            Dim newImg1 As New HtmlControls.HtmlGenericControl("img")
            Dim newImg2 As New HtmlControls.HtmlGenericControl("img")
            Dim newImg3 As New HtmlControls.HtmlGenericControl("img")
            Dim newImg4 As New HtmlControls.HtmlGenericControl("img")
            Dim newImg5 As New HtmlControls.HtmlGenericControl("img")

            ' New Tool Tip 

            Dim newTooTipdiv As New HtmlControls.HtmlGenericControl("div")
            newTooTipdiv.Attributes.Add("class", "divToolTip")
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

            newImg2.Attributes.Add("class", "btnControlEdit btnControlMoveDown")
            newImg1.Attributes.Add("class", "btnControlEdit btnControlMoveUp")
            newImg3.Attributes.Add("class", "btnControlEdit btnControlShowAddCntrl")
            newImg4.Attributes.Add("class", "btnInsertBefore")
            newImg5.Attributes.Add("class", "btnInsertAfter")
            newImg2.Attributes.Add("src", "../img/ArrowDown.png")
            newImg1.Attributes.Add("src", "../img/ArrowUp.png")
            newImg3.Attributes.Add("src", "../img/hammer.png")
            newImg4.Attributes.Add("src", "../img/Insert_before_after.png")
            newImg5.Attributes.Add("src", "../img/Insert_before_after.png")
            newImg2.Attributes.Add("title", "Move Down")
            newImg1.Attributes.Add("title", "Move Up")
            newImg3.Attributes.Add("title", "Settings")
            newImg4.Attributes.Add("title", "Insert Before")
            newImg5.Attributes.Add("title", "Insert After")

            ' All five buttons carry the same id; with no _ControlId it is an empty string.
            newImg2.Attributes.Add("data-cntrid", _ControlId)
            newImg1.Attributes.Add("data-cntrid", _ControlId)
            newImg3.Attributes.Add("data-cntrid", _ControlId)
            newImg4.Attributes.Add("data-cntrid", _ControlId)
            newImg5.Attributes.Add("data-cntrid", _ControlId)

            newTD3.Attributes.Add("Class", "TDisplay Control")
            ' Setting InnerText replaces the cell's child controls with the text, so it must come
            ' before the tooltip is added below or the toolbar would be wiped out.
            newTD3.InnerText = LblName

            newLiInsB.Controls.Add(newImg4)
            newLiMoveUp.Controls.Add(newImg1)
            newLiSetting.Controls.Add(newImg3)
            newLiMoveDwn.Controls.Add(newImg2)
            newLiInsAfter.Controls.Add(newImg5)

            newLiMoveUp.Controls.Add(spanMoveUp)
            newLiMoveDwn.Controls.Add(spanMoveDown)
            newLiSetting.Controls.Add(spanSetting)
            newLiInsB.Controls.Add(spanInsBefore)
            newLiInsAfter.Controls.Add(SpanInsertAfter)

            ' This order sets the toolbar order: Insert Before, Move Up, Settings, Move Down,
            ' Insert After.
            NewUlContainer.Controls.Add(newLiInsB)
            NewUlContainer.Controls.Add(newLiMoveUp)
            NewUlContainer.Controls.Add(newLiSetting)
            NewUlContainer.Controls.Add(newLiMoveDwn)
            NewUlContainer.Controls.Add(newLiInsAfter)
            newTooTipdiv.Controls.Add(NewUlContainer)

            newTD3.Controls.Add(newTooTipdiv)

            newTR.Controls.Add(newTD3)

            newHtmlTable.Controls.Add(newTR)

            newHtmlTable.Attributes.Add("cellspacing", "0")

            Return newHtmlTable

        Catch ex As Exception
            ' On any failure an empty table is returned, so the caller still gets a control to add
            ' and the header shows nothing.
            Return New HtmlControls.HtmlTable

        End Try


    End Function

#End Region
#End Region

#End Region

#End Region

End Class
