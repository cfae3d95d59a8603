Imports System.Globalization
Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    Public Class IPAdmissionBLL
        ''' <summary>
        ''' "0" while the admission's cash limit (0 = none) holds the cash of its bills not
        ''' cancelled, less this bill's earlier cash, plus its new cash; else the message. Mode "A"
        ''' checks the admission as it is (cash 0), "B" a bill being saved.
        ''' </summary>
        Public Function CheckCashLimit(cashAmount As Double, mode As String, ipNo As String, mhCode As String, prevCash As Double) As String
            Dim dt As DataTable = SqlHelper.GetDataTable("SELECT COALESCE(a.IPN_CASHLIMIT, 0.0) AS CashLimit," &
                " (SELECT COALESCE(SUM(m.BMN_CASH), 0.0) FROM BL_BILLMAST m WHERE m.IP_NO = a.IP_NO AND COALESCE(m.BMC_CANCEL, '') <> 'C') AS Used" &
                " FROM IP_ADMISSION a WHERE a.IP_NO = @p0 AND a.MH_CODE = @p1", ipNo, mhCode)
            If dt.Rows.Count = 0 Then Return "0"
            Dim limit As Double = CDbl(dt.Rows(0)("CashLimit")), total As Double = CDbl(dt.Rows(0)("Used")) - prevCash + cashAmount
            If limit <= 0 OrElse total <= limit Then Return "0"
            Return String.Format(CultureInfo.InvariantCulture, "Cash limit {0:0.00} exceeded (cash {1:0.00}).", limit, total)
        End Function
    End Class
End Namespace
