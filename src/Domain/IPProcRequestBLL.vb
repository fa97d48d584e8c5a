Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Procedure requests: a master (ProcRequest) and its lines (ProcRequestLine). A line is done when its billed
    ''' and cancelled quantities cover its quantity, and cancelled (removed) when its cancelled quantity does.
    ''' </summary>
    Public Class IPProcRequestBLL
        ''' <summary>Every line of the request by ItemSlno, in the grid's columns (Saved 1, Edited 0).</summary>
        Public Function GetAllDataByPatientNo(reqNo As String) As DataTable
            Return Query("SELECT ROW_NUMBER() OVER (ORDER BY L.ITEM_SLNO) AS Slno, P.PDC_DESC AS ProcedureName, L.PD_CODE AS ProcedureCode, " &
                         "L.PRIORITY AS Priority, IFNULL(C.PPC_CONTAINER, '') AS PickContainer, " &
                         ContainerCode & " AS PickContainerCode, IFNULL(C.PPC_COLOR, '') AS PickContainerColor, " &
                         "L.PICKUP_BY AS PickBy, IFNULL(strftime('%d/%m/%Y %H:%M', L.PICKUP_DATE), '') AS PickDate, " &
                         "IFNULL(strftime('%H:%M', L.PICKUP_DATE), '') AS PickTime, IFNULL(L.PICKUP_TIME_CODE, '') AS PickTimeCode, " &
                         "L.QTY AS Qty, L.AMOUNT AS Amount, SUM(L.AMOUNT) OVER (ORDER BY L.ITEM_SLNO) AS TotalAmount, L.UNIT_AMOUNT AS UnitAmount, " &
                         "CASE WHEN L.CANCEL_QTY >= L.QTY THEN 1 ELSE 0 END AS Removed, 1 AS Saved, 0 AS Edited, L.PR_SLNO, " &
                         "L.ITEM_SLNO AS ItemSlno, 'N' AS BMC_SLNO, 'N' AS PAC_MARK, P.PCC_TYPE AS Proced, P.REPORT_TYPE AS ReportType, " &
                         "IFNULL(L.REMARKS, '') AS Remarks, IFNULL(strftime('%d/%m/%Y', L.SELECT_DATE), '') AS SelectDate, " &
                         "L.BILL_QTY AS Billqty, L.CANCEL_QTY AS Cancelqty, strftime('%d/%m/%Y %H:%M', L.REQ_DATE) AS ReqDate " &
                         "FROM ProcRequestLine L JOIN Procedures P ON P.PD_CODE = L.PD_CODE LEFT JOIN Container C ON C.PPC_CODE = L.PPC_CODE " &
                         "WHERE L.REQ_NO = @p0 ORDER BY L.ITEM_SLNO", reqNo)
        End Function

        ''' <summary>
        ''' The patient's requests of an admission, or of a visit when moduleCode is CA, newest first. PRC_CANCEL:
        ''' C every line cancelled, Y every line done (so one billed), N otherwise.
        ''' </summary>
        Public Function GetMasterDataByPatientNoandId(ptNo As String, ipOrVisitNo As String, moduleCode As String) As DataTable
            Return Query("SELECT ROW_NUMBER() OVER (ORDER BY CAST(R.REQ_NO AS INTEGER) DESC) AS Slno, R.REQ_NO AS ReqNo, B.BCC_DESC AS OutletName, " &
                         "R.LAB_CODE AS OutletCode, D.DO_NAME AS DoctorName, R.DO_CODE AS DoctorCode, R.REQ_DATE AS ProcedureDate, " &
                         "U.USER_NAME AS UserName, CASE WHEN MIN(L.CANCEL_QTY >= L.QTY) THEN 'C' " &
                         "WHEN MIN(L.BILL_QTY + L.CANCEL_QTY >= L.QTY) THEN 'Y' ELSE 'N' END AS PRC_CANCEL " &
                         "FROM ProcRequest R JOIN ProcRequestLine L ON L.REQ_NO = R.REQ_NO LEFT JOIN Lab B ON B.OU_CODE = R.LAB_CODE " &
                         "LEFT JOIN Doctor D ON D.DO_CODE = R.DO_CODE LEFT JOIN AppUser U ON U.USER_CODE = R.USER_CODE " &
                         "WHERE R.PT_NO = @p0 AND CASE WHEN @p2 = 'CA' THEN R.VISIT_NO ELSE R.IP_NO END = @p1 " &
                         "GROUP BY R.REQ_NO ORDER BY CAST(R.REQ_NO AS INTEGER) DESC", ptNo, ipOrVisitNo, moduleCode)
        End Function

        ''' <summary>The procedure templates: CO_CODE, COC_DESC.</summary>
        Public Function GetCommonProcPackage() As DataTable
            Return Query("SELECT CO_CODE, COC_DESC FROM ProcTemplate ORDER BY COC_DESC")
        End Function

        ''' <summary>PDC_DESC of the admission's saved lines of the procedure that are not yet done.</summary>
        Public Function GetPendingProcedureCounts(procCode As String, ipNo As String) As DataTable
            Return Query("SELECT P.PDC_DESC FROM ProcRequestLine L JOIN ProcRequest R ON R.REQ_NO = L.REQ_NO JOIN Procedures P ON P.PD_CODE = L.PD_CODE " &
                         "WHERE L.PD_CODE = @p0 AND R.IP_NO = @p1 AND L.BILL_QTY + L.CANCEL_QTY < L.QTY", procCode, ipNo)
        End Function

        ''' <summary>
        ''' Saves a request in one transaction: creates the master when its number is new, inserts unsaved lines
        ''' (numbered after the request's last line), cancels saved lines marked removed with the master's reason,
        ''' updates saved lines marked edited (known by request number and ItemSlno), then links the patient's
        ''' microbiology and pathology requests that no line took to the request's open line of their procedure.
        ''' True when committed, False when rolled back. The last three arguments are not used.
        ''' </summary>
        Public Function SaveProcedureRequest(master As Cylaza.Mediware.CAS.Core.ProcedureRequestDto, lines As List(Of Cylaza.Mediware.CAS.Core.ProcedureRequestDto),
                                             moduleCode As String, unused As String, ipcStatus As String) As Boolean
            Dim reqNo = master.ProcedureNo
            Using cn = Open(), tx = cn.BeginTransaction()
                Try
                    Execute(cn, "INSERT OR IGNORE INTO ProcRequest (REQ_NO, HO_CODE, PT_NO, IP_NO, VISIT_NO, DO_CODE, LAB_CODE, OU_CODE, BED_CODE, " &
                            "USER_CODE, MODULE_CODE, REQ_DATE, CANCEL_REASON) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12)",
                            reqNo, master.MultiHospitalCode, master.PatientNo, master.IpNo, master.VISIT_SLNO, master.DoctorCode, master.LabCode,
                            master.OuCode, master.BedCode, master.UserCode, master.ModuleCode, Date.Now, master.CancelReason)
                    For Each l In lines
                        ' The unit amount goes through Decimal so that a Single such as 99.9 is stored as 99.9.
                        Dim unit = CDbl(CDec(l.UnitAmount))
                        If Not l.IsSaved Then
                            Execute(cn, "INSERT INTO ProcRequestLine (REQ_NO, ITEM_SLNO, PD_CODE, PRIORITY, PPC_CODE, PICKUP_BY, PICKUP_DATE, PICKUP_TIME_CODE, " &
                                    "SELECT_DATE, QTY, UNIT_AMOUNT, AMOUNT, REMARKS, REQ_DATE) SELECT @p0, IFNULL(MAX(ITEM_SLNO), 0) + 1, @p1, @p2, @p3, @p4, @p5, " &
                                    "@p6, @p7, @p8, @p9, @p8 * @p9, @p10, @p11 FROM ProcRequestLine WHERE REQ_NO = @p0",
                                    reqNo, l.ProcCode, l.Priority, l.PPCCode, l.PickUpBy, l.PicupDate, l.PicupTimeCode, l.FutureReqDate, l.Qty, unit, l.Remarks, Date.Now)
                        ElseIf l.IsRemoved Then
                            Execute(cn, "UPDATE ProcRequestLine SET CANCEL_QTY = QTY, CANCEL_REASON = @p2 WHERE REQ_NO = @p0 AND ITEM_SLNO = @p1",
                                    reqNo, l.ItemSlno, master.CancelReason)
                        ElseIf l.IsEdited Then
                            Execute(cn, "UPDATE ProcRequestLine SET PD_CODE = @p2, PRIORITY = @p3, PPC_CODE = @p4, PICKUP_BY = @p5, PICKUP_DATE = @p6, " &
                                    "PICKUP_TIME_CODE = @p7, SELECT_DATE = @p8, QTY = @p9, UNIT_AMOUNT = @p10, AMOUNT = @p9 * @p10, REMARKS = @p11 " &
                                    "WHERE REQ_NO = @p0 AND ITEM_SLNO = @p1",
                                    reqNo, l.ItemSlno, l.ProcCode, l.Priority, l.PPCCode, l.PickUpBy, l.PicupDate, l.PicupTimeCode, l.FutureReqDate, l.Qty, unit, l.Remarks)
                        End If
                    Next
                    Execute(cn, "UPDATE SpecimenRequest SET PR_SLNO = (SELECT MAX(L.PR_SLNO) FROM ProcRequestLine L WHERE L.REQ_NO = @p0 " &
                            "AND L.PD_CODE = SpecimenRequest.PD_CODE AND L.CANCEL_QTY < L.QTY) WHERE PR_SLNO IS NULL AND PT_NO = @p1 " &
                            "AND IFNULL(@p2, '') IN ('', IP_NO) AND PD_CODE IN (SELECT PD_CODE FROM ProcRequestLine WHERE REQ_NO = @p0 AND CANCEL_QTY < QTY)",
                            reqNo, master.PatientNo, master.IpNo)
                    tx.Commit()
                    Return True
                Catch ex As Exception
                    tx.Rollback()
                    Return False
                End Try
            End Using
        End Function
    End Class
End Namespace
