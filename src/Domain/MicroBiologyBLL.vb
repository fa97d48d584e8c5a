Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' The patient's microbiology (KIND M) and pathology (KIND H) requests; an empty argument adds no filter.
    ''' A request that no line took has PR_SLNO NULL.
    ''' </summary>
    Public Class MicroBiologyBLL
        Private Const Match As String = "KIND = @p0 AND PT_NO = @p1 AND IFNULL(@p2, '') IN ('', IP_NO) AND IFNULL(@p3, '') IN ('', PD_CODE) " &
                                        "AND IFNULL(@p4, '') IN ('', DO_CODE)"

        ''' <summary>The patient's microbiology requests: PD_CODE, PR_SLNO. The last argument is not used.</summary>
        Public Function GetSpecimens(procCode As String, ptNo As String, ipNo As String, prSlno As String, unused As String) As DataTable
            Return Find("M", ptNo, ipNo, procCode, "", prSlno)
        End Function

        ''' <summary>The patient's pathology requests: PD_CODE, PR_SLNO. The last argument is not used.</summary>
        Public Function GetPathologyRequest(ptNo As String, ipNo As String, procCode As String, doCode As String, prSlno As String, unused As Integer) As DataTable
            Return Find("H", ptNo, ipNo, procCode, doCode, prSlno)
        End Function

        ''' <summary>Deletes the patient's microbiology requests of the procedure that no line took; True when done. The last argument is not used.</summary>
        Public Function DeleteMicroBiorequest(ptNo As String, ipNo As String, procCode As String, unused As String) As Boolean
            Return Delete("M", ptNo, ipNo, procCode, "")
        End Function

        ''' <summary>Deletes the patient's pathology requests of the procedure that no line took; True when done. The last two arguments are not used.</summary>
        Public Function CancelPathologyRequest(ptNo As String, ipNo As String, doCode As String, procCode As String, unused1 As String, unused2 As Integer) As Boolean
            Return Delete("H", ptNo, ipNo, procCode, doCode)
        End Function

        Private Function Find(kind As String, ptNo As String, ipNo As String, procCode As String, doCode As String, prSlno As String) As DataTable
            Return Query("SELECT PD_CODE, PR_SLNO FROM SpecimenRequest WHERE " & Match & " AND (IFNULL(@p5, '') = '' OR PR_SLNO = @p5)", kind, ptNo, ipNo, procCode, doCode, prSlno)
        End Function

        Private Function Delete(kind As String, ptNo As String, ipNo As String, procCode As String, doCode As String) As Boolean
            Try
                Execute("DELETE FROM SpecimenRequest WHERE " & Match & " AND PR_SLNO IS NULL", kind, ptNo, ipNo, procCode, doCode)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
