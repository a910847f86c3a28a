Imports System.Globalization

Namespace Cylaza.Mediware.CAS.Domain
    Public Class RegistrationBLL
        ''' <summary>
        ''' The patient's registration row, with the age in whole years, months and days as of
        ''' today. No row for an unknown number.
        ''' </summary>
        Public Function GetpatientDetails(patientNo As String) As DataTable
            Return GetDataTable("SELECT pt_no AS ""PT_NO"", ptc_ptname AS ""PTC_PTNAME"", ptc_mobile AS ""PTC_MOBILE"", ptc_email AS ""PTC_EMAIL"", ptd_date AS ""PTD_DATE"", " &
                "CASE ptc_sex WHEN 'M' THEN 'Male' WHEN 'F' THEN 'Female' ELSE '' END AS ""Sex"", " &
                "date_part('year', age(current_date, ptd_dob))::int AS ""PTN_YEARAGE"", date_part('month', age(current_date, ptd_dob))::int AS ""PTN_MONTHAGE"", " &
                "date_part('day', age(current_date, ptd_dob))::int AS ""PTN_DAYAGE"", CASE WHEN ptc_mlc = 'Y' THEN 'MLC' ELSE '' END AS ""MLC"" " &
                "FROM patient WHERE pt_no = @ptno", "ptno", patientNo)
        End Function

        ''' <summary>
        ''' The patient's visits at the hospital from the first to the last day of the range, both
        ''' included, oldest first. The days come as "dd/MM/yyyy" text.
        ''' </summary>
        Public Function GetPatientVisitDetail(patientNo As String, fromDate As String, toDate As String, hoCode As Object) As DataTable
            Dim firstDay As DateTime = DateTime.ParseExact(fromDate.Trim(), "dd/MM/yyyy", CultureInfo.InvariantCulture)
            Dim dayAfterLast As DateTime = DateTime.ParseExact(toDate.Trim(), "dd/MM/yyyy", CultureInfo.InvariantCulture).AddDays(1)
            Return GetDataTable("SELECT d.doc_name AS ""DocName"", v.vsd_date AS ""VSD_DATE"", COALESCE(u.usc_alias, '') AS ""uscalias"", " &
                "COALESCE(v.bk_slno, '') AS ""BK_SLNO"", COALESCE(v.rpc_slno, '') AS ""RPC_SLNO"", v.vsc_fees AS ""VSC_FEES"", " &
                "to_char(v.vsd_entered, 'HH12:MI AM') AS ""ENT"", v.vsc_slno AS ""VSC_SLNO"" " &
                "FROM op_visit v JOIN mst_doctor d ON d.doc_code = v.doc_code LEFT JOIN mst_user u ON u.usc_code = v.usc_code " &
                "WHERE v.pt_no = @ptno AND v.mhc_code = @hocode AND v.vsd_date >= @firstday AND v.vsd_date < @dayafterlast ORDER BY v.vsd_date",
                "ptno", patientNo, "hocode", Convert.ToString(hoCode), "firstday", firstDay, "dayafterlast", dayAfterLast)
        End Function
    End Class
End Namespace
