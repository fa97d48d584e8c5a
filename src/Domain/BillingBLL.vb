Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Billing of procedure request lines (billing writes a line's BILL_QTY and BILL_DATE).
    ''' </summary>
    Public Class BillingBLL
        ''' <summary>PDC_DESC of the hospital's lines of the procedure billed on that date for the patient's admission (any, when ipNo is empty).</summary>
        Public Function Billing_GetDuplicateProcedure(ptNo As String, ipNo As String, billDate As Date, procCode As String, hoCode As String) As DataTable
            Return Query("SELECT P.PDC_DESC FROM ProcRequestLine L JOIN ProcRequest R ON R.REQ_NO = L.REQ_NO JOIN Procedures P ON P.PD_CODE = L.PD_CODE " &
                         "WHERE R.PT_NO = @p0 AND IFNULL(@p1, '') IN ('', R.IP_NO) AND date(L.BILL_DATE) = date(@p2) AND L.PD_CODE = @p3 " &
                         "AND R.HO_CODE = @p4 AND L.BILL_QTY > 0", ptNo, ipNo, billDate, procCode, hoCode)
        End Function
    End Class
End Namespace
