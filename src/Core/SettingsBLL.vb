Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core

    Public Class SettingsBLL

        Public Function GetHospitalSettings() As HospitalSettingsDto
            Dim dt As DataTable = GetTable("SELECT web_image_path FROM hospital_settings LIMIT 1")
            ' Needs at least one hospital_settings row, because Rows(0) throws on an empty table;
            ' LIMIT 1 without ORDER BY takes whichever row comes first.
            Return New HospitalSettingsDto With {.WebImagePath = dt.Rows(0)("web_image_path")}
        End Function

    End Class

End Namespace
