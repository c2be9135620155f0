Imports System.Configuration
Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions
Imports Npgsql

''' <summary>
''' The browser's side of the designer page: it signs in through the stand-in, keeps the session
''' cookie, reads the fields a browser would send and posts them back with the changes a user or
''' the page's client script would make.
''' </summary>
Public Class Browser
    Public Shared ReadOnly BaseUrl As String = ConfigurationManager.AppSettings("BaseUrl")
    Public Const PagePath As String = "/EMR/EMRIPDynamicPageGenerationMaster.aspx"

    Private ReadOnly _client As HttpClient
    Public Html As String
    Public Fields As New Dictionary(Of String, String)
    Public Response As HttpResponseMessage

    Public Sub New(Optional ByVal sUser As String = "tester")
        _client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()}) With {.BaseAddress = New Uri(BaseUrl)}
        If sUser <> "" Then Open("/Login.aspx?user=" & sUser & "&ReturnUrl=" & PagePath)
    End Sub

    Public Sub Open(ByVal sPath As String)
        Take(_client.GetAsync(sPath).Result)
    End Sub

    Private Sub Take(ByVal oResponse As HttpResponseMessage)
        Response = oResponse
        Html = oResponse.Content.ReadAsStringAsync().Result
        If Html.Contains("<form") Then Fields = ParseFields(Html)
    End Sub

    ''' <summary>
    ''' Posts the form: sTarget as __EVENTTARGET (HtmlInputButtons, AutoPostBack radios), sSubmit as
    ''' the clicked submit button, then name/value pairs that replace what the page rendered.
    ''' </summary>
    Public Sub Post(ByVal sTarget As String, ByVal sSubmit As String, ByVal ParamArray sPairs As String())
        PostFile(sTarget, sSubmit, Nothing, Nothing, sPairs)
    End Sub

    Public Sub PostFile(ByVal sTarget As String, ByVal sSubmit As String, ByVal sFileField As String, ByVal bFile As Byte(), ByVal ParamArray sPairs As String())
        Dim dicValues As New Dictionary(Of String, String)(Fields)
        dicValues("__EVENTTARGET") = sTarget
        dicValues("__EVENTARGUMENT") = ""
        If sSubmit <> "" Then dicValues(sSubmit) = sSubmit
        For i As Integer = 0 To sPairs.Length - 1 Step 2
            If IsNothing(sPairs(i + 1)) Then dicValues.Remove(sPairs(i)) Else dicValues(sPairs(i)) = sPairs(i + 1)
        Next
        Dim oContent As New MultipartFormDataContent()
        For Each kv As KeyValuePair(Of String, String) In dicValues
            oContent.Add(New StringContent(kv.Value, Encoding.UTF8), """" & kv.Key & """")
        Next
        If Not IsNothing(bFile) Then oContent.Add(New ByteArrayContent(bFile), """" & sFileField & """", """form.xml""")
        Take(_client.PostAsync(PagePath, oContent).Result)
    End Sub

    ''' <summary>Calls a page method with a JSON body and answers the JSON it returns.</summary>
    Public Function PageMethod(ByVal sMethod As String, ByVal sJson As String) As String
        Return _client.PostAsync(PagePath & "/" & sMethod, New StringContent(sJson, Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>The messages ShowError was asked to show, as "Kind: text".</summary>
    Public Function Messages() As List(Of String)
        Return Regex.Matches(Html, "ShowError\('(\w+)','([^']*)'").Cast(Of Match)().Select(Function(m) m.Groups(1).Value & ": " & m.Groups(2).Value).ToList()
    End Function

    ''' <summary>The controls of the rendered design, in page order: "n" for a control, "G n" for a group.</summary>
    Public Function Design() As List(Of String)
        Return Regex.Matches(Html, "id=""divLabel(\d+)""|ID=""divfor_(\d+)""").Cast(Of Match)().Select(Function(m) If(m.Groups(1).Success, m.Groups(1).Value, "G " & m.Groups(2).Value)).ToList()
    End Function

    ''' <summary>Creates a form through btNew and answers its page type.</summary>
    Public Function NewForm(ByVal sName As String, ByVal ParamArray sPairs As String()) As String
        Post("btNew", "", {"txtPageLabel", sName}.Concat(sPairs).ToArray())
        Return Fields("hdnPageType")
    End Function

    ''' <summary>A form name no other test uses.</summary>
    Public Shared Function UniqueName(ByVal sPrefix As String) As String
        Return sPrefix & " " & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    ''' <summary>Opens a form through its button in the form list.</summary>
    Public Sub OpenForm(ByVal sName As String)
        Post("", Regex.Match(Html, "name=""([^""]+)""[^>]*data-pagelabel=""" & sName & """").Groups(1).Value)
    End Sub

    ''' <summary>Adds a control through imgBtnCallControlAdd and btnAddControl; answers its serial number.</summary>
    Public Function AddControl(ByVal sLabel As String, ByVal sType As String, ByVal ParamArray sPairs As String()) As String
        Post("imgBtnCallControlAdd", "")
        Post("", "btnAddControl", {"txtControlLabel", sLabel, "OptControlType", sType}.Concat(sPairs).ToArray())
        Return Db.Scalar("SELECT MAX(edn_slno) FROM emr_dynamic_page WHERE edn_type = @p0 AND edc_desc = @p1", CInt(Fields("hdnPageType")), sLabel) & ""
    End Function

    Public Shared Function ParseFields(ByVal sHtml As String) As Dictionary(Of String, String)
        Dim dicFields As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(sHtml, "<input\b[^>]*>", RegexOptions.IgnoreCase)
            Dim sName As String = Attr(m.Value, "name")
            Dim sType As String = If(Attr(m.Value, "type"), "text").ToLower()
            If IsNothing(sName) OrElse Not IsNothing(Attr(m.Value, "disabled")) Then Continue For
            If sType = "checkbox" Or sType = "radio" Then
                If Not IsNothing(Attr(m.Value, "checked")) Then dicFields(sName) = If(Attr(m.Value, "value"), "on")
            ElseIf Not {"submit", "button", "file", "image"}.Contains(sType) Then
                dicFields(sName) = If(Attr(m.Value, "value"), "")
            End If
        Next
        For Each m As Match In Regex.Matches(sHtml, "<select\b([^>]*)>(.*?)</select>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim sName As String = Attr(m.Groups(1).Value, "name")
            If IsNothing(sName) OrElse Not IsNothing(Attr(m.Groups(1).Value, "disabled")) Then Continue For
            Dim oOptions As List(Of String) = Regex.Matches(m.Groups(2).Value, "<option\b[^>]*>").Cast(Of Match)().Select(Function(o) o.Value).ToList()
            Dim sSelected As String = If(oOptions.FirstOrDefault(Function(o) o.Contains("selected=")), oOptions.FirstOrDefault())
            If Not IsNothing(sSelected) Then dicFields(sName) = Attr(sSelected, "value")
        Next
        For Each m As Match In Regex.Matches(sHtml, "<textarea\b([^>]*)>(.*?)</textarea>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim sName As String = Attr(m.Groups(1).Value, "name")
            If Not IsNothing(sName) AndAlso IsNothing(Attr(m.Groups(1).Value, "disabled")) Then dicFields(sName) = WebUtility.HtmlDecode(m.Groups(2).Value)
        Next
        Return dicFields
    End Function

    Private Shared Function Attr(ByVal sTag As String, ByVal sName As String) As String
        Dim m As Match = Regex.Match(sTag, "\s" & sName & "=""([^""]*)""", RegexOptions.IgnoreCase)
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function
End Class

''' <summary>Direct access to the test database, for checks and for data the designer does not write.</summary>
Public Class Db
    Private Shared Function Command(ByVal oConnection As NpgsqlConnection, ByVal sSql As String, ByVal oValues As Object()) As NpgsqlCommand
        Dim oCommand As New NpgsqlCommand(sSql, oConnection)
        For i As Integer = 0 To oValues.Length - 1
            oCommand.Parameters.AddWithValue("p" & i, oValues(i))
        Next
        Return oCommand
    End Function

    Public Shared Function Scalar(ByVal sSql As String, ByVal ParamArray oValues As Object()) As Object
        Using oConnection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("EMR").ConnectionString)
            oConnection.Open()
            Return Command(oConnection, sSql, oValues).ExecuteScalar()
        End Using
    End Function

    ''' <summary>The first column of every row, as text.</summary>
    Public Shared Function Column(ByVal sSql As String, ByVal ParamArray oValues As Object()) As List(Of String)
        Dim lst As New List(Of String)
        Using oConnection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("EMR").ConnectionString)
            oConnection.Open()
            Using oReader As NpgsqlDataReader = Command(oConnection, sSql, oValues).ExecuteReader()
                While oReader.Read()
                    lst.Add(oReader(0) & "")
                End While
            End Using
        End Using
        Return lst
    End Function
End Class
