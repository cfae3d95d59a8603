Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>Registration checks on a patient number.</summary>
    Public Class RegistrationBLL

        ''' <summary>The active block of the patient: PtMsg and PTC_STOP (N lets billing go on).</summary>
        Public Function CheckBlockPatient(ptNo As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT PTC_MSG AS PtMsg, PTC_STOP FROM PT_BLOCK WHERE PT_NO = @p0 AND PTC_ACTIVE = 'Y'", ptNo)
        End Function

        ''' <summary>"0" for a living patient, else the date of death (dd/MM/yyyy).</summary>
        Public Function CheckDeathOfPatient(ptNo As String, mode As Integer) As String
            Return If(BillingBLL.Text("SELECT strftime('%d/%m/%Y', PTD_DEATHDATE) FROM PT_PATIENT WHERE PT_NO = @p0", ptNo), "0")
        End Function

        ''' <summary>The patient's unpaid pharmacy amount in the hospital, or "0".</summary>
        Public Function CheckPharmacyDuePatient(ptNo As String, mhCode As String) As String
            Return If(BillingBLL.Text("SELECT SUM(PHN_NETAMT - PHN_PAIDAMT) FROM PH_BILL WHERE PT_NO = @p0 AND MH_CODE = @p1" &
                " AND PHN_NETAMT > PHN_PAIDAMT", ptNo, mhCode), "0")
        End Function

        ''' <summary>"True" for a registered patient number, "False" for an unknown one.</summary>
        Public Function CheckValidOpNumber(ptNo As String) As String
            Return If(BillingBLL.Text("SELECT 1 FROM PT_PATIENT WHERE PT_NO = @p0", ptNo) Is Nothing, "False", "True")
        End Function

        ''' <summary>The employee the patient is, or depends on (Deppenduniq and Rec_Desc set for a dependant).</summary>
        Public Function GetPatientEmployeeDetails(ptNo As String) As DataTable
            Return SqlHelper.GetDataTable(
                "SELECT e.EM_CODE, e.EMC_ALIAS AS Emc_Alias, e.EMC_NAME AS Emc_Name, e.EMD_DOJ AS Emd_Doj, co.COC_NAME AS Coc_Name," &
                " dp.DPC_DESC AS Dpc_Desc, ds.DSC_DESC AS Dsc_Desc, dep.DEPPENDUNIQ AS Deppenduniq, r.REC_DESC AS Rec_Desc," &
                " CAST(strftime('%Y', 'now', 'localtime') AS INTEGER) - CAST(strftime('%Y', e.EMD_DOB) AS INTEGER)" &
                " - (strftime('%m-%d', 'now', 'localtime') < strftime('%m-%d', e.EMD_DOB)) AS Emn_Ageyrs" &
                " FROM PT_PATIENT p LEFT JOIN EM_DEPENDENT dep ON dep.PT_NO = p.PT_NO" &
                " JOIN EM_EMPLOYEE e ON e.EM_CODE = COALESCE(dep.EM_CODE, p.PTC_EMPID) LEFT JOIN CO_COMPANY co ON co.CO_CODE = e.CO_CODE" &
                " LEFT JOIN DP_DEPT dp ON dp.DP_CODE = e.DP_CODE LEFT JOIN DS_DESIG ds ON ds.DS_CODE = e.DS_CODE" &
                " LEFT JOIN RE_RELATION r ON r.RE_CODE = dep.RE_CODE WHERE p.PT_NO = @p0", ptNo)
        End Function

        ''' <summary>Whether a field of a module is mandatory ("Y"/"N"), "" when not set.</summary>
        Public Function GetdetailsforMANDT(field As String, moduleName As String) As String
            Return If(BillingBLL.Text("SELECT MDC_MANDATORY FROM MANDATORY WHERE MDC_FIELD = @p0 AND MDC_MODULE = @p1", field, moduleName), "")
        End Function
    End Class
End Namespace
