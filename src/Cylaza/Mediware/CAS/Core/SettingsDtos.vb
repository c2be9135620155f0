Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>The hospital's image folders: FTP for uploads, HTTP for reading them back.</summary>
    Public Class HospitalSettingsDto
        Public Property WebImagePath As String
        Public Property FtpImagePath As String
        Public Property FtpUserName As String
        Public Property FtpPassword As String
    End Class

    ''' <summary>A text template of an EMR item; a form's free-text controls own EDNSLNO_n types.</summary>
    Public Class EMRItemTemplateDto
        Public Property TemplateType As String
        Public Property TemplateDescription As String
    End Class

End Namespace
