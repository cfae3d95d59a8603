Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' The pending list's own changes to the requests (an item removed, a request cancelled), the
    ''' category type a bill line is split by and the patient bill search.
    ''' </summary>
    Partial Public Class BillingBLL

        ''' <summary>
        ''' Removes a pending item from its request (PRC_STATUS D); an item already billed or gone
        ''' stays as it is. True when a pending item was removed.
        ''' </summary>
        Public Function DeleteRequestItem(prSlno As String, pdCode As String) As Boolean
            Return SqlHelper.ExecuteNonQuery("UPDATE PR_DETAIL SET PRC_STATUS = 'D' WHERE PR_SLNO = @p0 AND PD_CODE = @p1 AND PRC_STATUS = 'P'", prSlno, pdCode) > 0
        End Function

        ''' <summary>
        ''' Cancels a pending request (PRC_STATUS C) with its pending items; billed items stay
        ''' billed. True when the request was pending.
        ''' </summary>
        Public Function CancelRequest(prSlno As String) As Boolean
            If SqlHelper.ExecuteNonQuery("UPDATE PR_REQUEST SET PRC_STATUS = 'C' WHERE PR_SLNO = @p0 AND PRC_STATUS = 'P'", prSlno) = 0 Then Return False
            SqlHelper.ExecuteNonQuery("UPDATE PR_DETAIL SET PRC_STATUS = 'C' WHERE PR_SLNO = @p0 AND PRC_STATUS = 'P'", prSlno)
            Return True
        End Function

        ''' <summary>The type of the procedure's category (L lab, R radiology, G general), "" without one.</summary>
        Public Function GetProcedureCategoryType(pdCode As String, mhCode As String) As String
            Return If(Text("SELECT c.PCC_TYPE FROM PD_PROCEDURE p JOIN PC_CATEGORY c ON c.PC_CODE = p.PC_CODE WHERE p.PD_CODE = @p0 AND p.MH_CODE = @p1", pdCode, mhCode), "")
        End Function

        ''' <summary>
        ''' The patient's saved bills that are not cancelled, latest first, in the columns of the
        ''' patient bill search's rows: the bill number (Procedure), its serial (ProcedureCode) and an
        ''' empty ApprovalCode.
        ''' </summary>
        Public Function GetPatientBills(ptNo As String, mhCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT BM_NO AS [Procedure], BMC_SLNO AS ProcedureCode, '' AS ApprovalCode FROM BL_BILLMAST " &
                "WHERE PT_NO = @p0 AND MH_CODE = @p1 AND COALESCE(BMC_CANCEL, '') <> 'C' ORDER BY BMD_DATE DESC, BMC_SLNO DESC", ptNo, mhCode)
        End Function

    End Class
End Namespace
