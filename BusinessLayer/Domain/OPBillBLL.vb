Imports System.Globalization
Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    Public Class OPBillBLL

        ''' <summary>The staff credit customer and the payroll setting of the OP parameters.</summary>
        Public Function GetStaffcreditcustomer() As DataTable
            Return SqlHelper.GetDataTable("SELECT o.OPC_PAYROLL, o.OPC_STAFFCRCOCODE, c.CUC_NAME FROM OP_PARAM o" &
                " JOIN CU_CUSTOMER c ON c.CU_CODE = o.OPC_STAFFCRCOCODE")
        End Function

        ''' <summary>
        ''' "" when the customer's credit limit (0 = none) holds the credit of its bills not
        ''' cancelled, less this bill's earlier credit, plus its new credit; else the message.
        ''' </summary>
        Public Function PatientCreditLimitChecking(ptNo As String, cuCode As String, visitDate As Date, creditAmount As Double, prevCredit As Double) As String
            Dim dt As DataTable = SqlHelper.GetDataTable("SELECT c.CUC_NAME, COALESCE(c.CUN_CREDITLIMIT, 0.0) AS CreditLimit," &
                " (SELECT COALESCE(SUM(m.BMN_CREDIT), 0.0) FROM BL_BILLMAST m WHERE m.CU_CODE = c.CU_CODE AND COALESCE(m.BMC_CANCEL, '') <> 'C') AS Used" &
                " FROM CU_CUSTOMER c WHERE c.CU_CODE = @p0", cuCode)
            If dt.Rows.Count = 0 Then Return ""
            Dim limit As Double = CDbl(dt.Rows(0)("CreditLimit")), used As Double = CDbl(dt.Rows(0)("Used"))
            If limit <= 0 OrElse used - prevCredit + creditAmount <= limit Then Return ""
            Return String.Format(CultureInfo.InvariantCulture, "Credit limit of {0} exceeded: {1:0.00} of {2:0.00} available.",
                dt.Rows(0)("CUC_NAME"), creditAmount, Math.Max(0, limit - used + prevCredit))
        End Function
    End Class
End Namespace
