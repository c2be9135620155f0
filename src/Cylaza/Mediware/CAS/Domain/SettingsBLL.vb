Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>The hospital's settings row.</summary>
    Public Class SettingsBLL
        Public Function GetHospitalSettings() As HospitalSettingsDto
            Dim oSettings As New HospitalSettingsDto()
            Using db As New DataAccess()
                Dim dt As DataTable = db.Table("SELECT web_image_path, ftp_image_path, ftp_user_name, ftp_password FROM hospital_settings ORDER BY setting_id LIMIT 1")
                If dt.Rows.Count > 0 Then
                    oSettings.WebImagePath = dt.Rows(0)("web_image_path") & ""
                    oSettings.FtpImagePath = dt.Rows(0)("ftp_image_path") & ""
                    oSettings.FtpUserName = dt.Rows(0)("ftp_user_name") & ""
                    oSettings.FtpPassword = dt.Rows(0)("ftp_password") & ""
                End If
            End Using
            Return oSettings
        End Function
    End Class

    ''' <summary>The application's key/value settings.</summary>
    Public Class AppsettingsBLL
        ''' <summary>The file types that documents may be uploaded as; empty when not set.</summary>
        Public Function GetDocumentFileTypes() As String
            Using db As New DataAccess()
                Return db.Scalar("SELECT setting_value FROM app_settings WHERE setting_key = 'DocumentFileTypes'") & ""
            End Using
        End Function
    End Class

    ''' <summary>The text templates of EMR items.</summary>
    Public Class EMRItemBLL
        ''' <summary>Templates whose type is in the list, given as quoted, comma-separated SQL literals.</summary>
        Public Function GetTemplatesByType(ByVal sTypeList As String) As DataTable
            Using db As New DataAccess()
                Return db.Table("SELECT tmc_type AS ""TMC_TYPE"", tmc_desc AS ""TMC_DESC"" FROM emr_item_template WHERE tmc_type IN (" & sTypeList & ") ORDER BY tmc_slno")
            End Using
        End Function
    End Class

End Namespace
