Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    Public Class PharmacyBLL

        ''' <summary>
        ''' Active insurances of the patient (or, without a patient, those entered under the
        ''' unique number inNo), optionally one of them, primary first. TPA_NAME, which the list
        ''' shows, is the name of the customer the insurance is credited to.
        ''' </summary>
        Public Function GetInsuranceList(ptNo As String, mhCode As String, inNo As String, insSlno As String, cuCode As String, scCode As String) As DataTable
            Return SqlHelper.GetDataTable(
                "SELECT i.INS_SLNO, i.PT_NO, i.CU_CODE, c.CUC_NAME, c.CUC_NAME AS TPA_NAME, i.SC_CODE, s.SCC_DESC, i.INC_POLICYNO," &
                " strftime('%d/%m/%Y', i.INS_VALIDFROM) AS INS_VALIDFROM, strftime('%d/%m/%Y', i.INS_VALIDTO) AS INS_VALIDTO," &
                " i.INC_PRIMARY, i.INS_OPCOPAYPER, i.INS_IPCOPAYPER, i.COPAY_BASEDON, i.OPN_PRODEDUCTPER, i.OPN_PRODEDUCTAMT, i.INS_APPROVALCODE" &
                " FROM INS_INSURANCE i LEFT JOIN CU_CUSTOMER c ON c.CU_CODE = i.CU_CODE LEFT JOIN SC_SCHEME s ON s.SC_CODE = i.SC_CODE" &
                " WHERE i.MH_CODE = @p1 AND i.INC_ACTIVE = 'Y' AND (COALESCE(@p0, '') <> '' AND i.PT_NO = @p0 OR COALESCE(@p0, '') = '' AND i.INC_INNO = @p2)" &
                " AND (COALESCE(@p3, '') = '' OR i.INS_SLNO = @p3) ORDER BY i.INC_PRIMARY DESC, i.INS_SLNO", ptNo, mhCode, inNo, insSlno)
        End Function

        ''' <summary>The bill type (Paytype), scheme and customer of the patient's last bill in the mode (IP/OP); source "LB".</summary>
        Public Function GetPaymentModeForPatient(ptNo As String, insSlno As String, billMode As String, ptCode As String, source As String) As DataTable
            Return SqlHelper.GetDataTable(
                "SELECT m.BMC_SLNO, m.BMC_CACR AS Paytype, m.SC_CODE AS Sc_Code, s.SCC_DESC AS Scc_Desc, m.CU_CODE AS Cu_Code, c.CUC_NAME AS Cuc_Name" &
                " FROM BL_BILLMAST m LEFT JOIN SC_SCHEME s ON s.SC_CODE = m.SC_CODE LEFT JOIN CU_CUSTOMER c ON c.CU_CODE = m.CU_CODE" &
                " WHERE m.PT_NO = @p0 AND m.BMC_IPOP = substr(@p1, 1, 1) AND COALESCE(m.BMC_CANCEL, '') <> 'C'" &
                " ORDER BY m.BMD_DATE DESC, m.BMC_SLNO DESC LIMIT 1", ptNo, billMode)
        End Function

        ''' <summary>Whether tax applies to the admission's bills (Taxreq Y/N).</summary>
        Public Function GetTaxRequiredParameter(ipNo As String, visitSlno As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT IPC_TAXREQD AS Taxreq FROM IP_ADMISSION WHERE IP_NO = @p0", ipNo)
        End Function
    End Class
End Namespace
