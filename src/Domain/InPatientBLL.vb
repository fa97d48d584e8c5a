Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Admissions, labs, containers, templates and the numbering and rate settings of procedure requests.
    ''' </summary>
    Public Class InPatientBLL
        ''' <summary>The admission's date, nursing station, room and bed. The second argument is not used.</summary>
        Public Function GetPatientBedInfoById(ipNo As String, unused As String) As DataTable
            Return Query("SELECT A.Admission_Date, N.NS_DESC AS Nursing_Station, A.Bed_Number, A.BedCode, A.Room_Type, A.RMC_DESC, " &
                         "A.sc_code, A.rc_code, A.INS_SLNO FROM Admission A LEFT JOIN NurseStation N ON N.NS_CODE = A.NS_CODE WHERE A.IP_NO = @p0", ipNo)
        End Function

        ''' <summary>The hospital's next request number: one after the highest saved, 1001 for the first.</summary>
        Public Function GetProcedureReqNumber(hoCode As String) As String
            Return Scalar("SELECT IFNULL(MAX(CAST(REQ_NO AS INTEGER)), 1000) + 1 FROM ProcRequest WHERE HO_CODE = @p0", hoCode).ToString()
        End Function

        ''' <summary>The hospital's labs: BCC_DESC, OU_CODE.</summary>
        Public Function GetAllLabOutlets(hoCode As String) As DataTable
            Return Query("SELECT BCC_DESC, OU_CODE FROM Lab WHERE HO_CODE = @p0 ORDER BY BCC_DESC", hoCode)
        End Function

        ''' <summary>Whether the module ('' in-patient, CA, ER) shows rates; True when it has no setting.</summary>
        Public Function CheckProcRateShowStatus(moduleCode As String) As Boolean
            Dim v = Scalar("SELECT SHOW_RATE FROM ModuleSetting WHERE MODULE_CODE = IFNULL(@p0, '')", moduleCode)
            Return v Is Nothing OrElse CLng(v) <> 0
        End Function

        ''' <summary>The containers: PPC_CODE ('code' or 'code,colour'), PPC_CONTAINER.</summary>
        Public Function GetContainers() As DataTable
            Return Query("SELECT " & ContainerCode & " AS PPC_CODE, C.PPC_CONTAINER FROM Container C ORDER BY C.PPC_CONTAINER")
        End Function

        ''' <summary>The template's procedures with quantity, unit amount and amount (quantity x rate). The second argument is not used.</summary>
        Public Function GetTemplateProcedures(tempCode As String, unused As String) As DataTable
            Return Query("SELECT P.PD_CODE AS PD_Code, P.PDC_DESC, P.PDC_ALIAS, " & ContainerCode & " AS PPC_CODE, C.PPC_COLOR AS Ppc_Color, " &
                         "P.PDC_PICKUPBY, P.PCC_TYPE, C.PPC_CONTAINER, T.QTY AS con_qty, P.RATE AS UnitAmount, T.QTY * P.RATE AS Amount, " &
                         "P.REPORT_TYPE AS REPORTTYPE FROM ProcTemplateItem T JOIN Procedures P ON P.PD_CODE = T.PD_CODE " &
                         "LEFT JOIN Container C ON C.PPC_CODE = P.PPC_CODE WHERE T.CO_CODE = @p0 ORDER BY T.PD_CODE", tempCode)
        End Function
    End Class
End Namespace
