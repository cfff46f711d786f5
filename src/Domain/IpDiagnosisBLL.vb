Namespace Cylaza.Sysatro.CAS.Domain

    ' The admission's diagnoses, entered by the larger program; this page only reads them.
    Public Class IpDiagnosisBLL

        Public Function GetAllDiagnosis(ByVal ipNo As String, ByVal ptNo As String) As DataTable
            Return Fill("SELECT icd_code, icd_desc, icc_orgicdcode FROM ip_diagnosis WHERE ip_no = @p0 AND pt_no = @p1 ORDER BY id", ipNo, ptNo)
        End Function

    End Class

End Namespace
