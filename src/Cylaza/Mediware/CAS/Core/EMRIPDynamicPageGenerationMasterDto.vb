Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' One row of the form store (a control, or a form's page start row) and the menu entry of a
    ''' new form, as the designer page fills and reads it. Every value travels as text.
    ''' </summary>
    Public Class EMRIPDynamicPageGenerationMasterDto
        Public Property EdnSlno As String
        Public Property EdnType As String
        Public Property EdcDesc As String
        Public Property EdnParentTSlno As String
        Public Property EdnParentForm As String
        Public Property EdnOrder As String
        Public Property EdnActive As String
        Public Property EdcRepKey As String
        Public Property EmcPageSetType As String
        Public Property EdcControlType As String
        Public Property EdcControlData As String
        Public Property EdcControlStyle As String
        Public Property EdcMandatory As String
        Public Property EdcControlScript As String
        Public Property EdnTemplateSlno As String
        Public Property UserCode As String
        ''' <summary>The control that a new control is inserted before or after.</summary>
        Public Property SelId As String
        ''' <summary>B (before) or A (after) the control SelId; empty puts a new control last.</summary>
        Public Property InsertAction As String
        Public Property CMenuURL As String
        Public Property NMainMenu As String
        Public Property NSubMenuName As String
    End Class

End Namespace
