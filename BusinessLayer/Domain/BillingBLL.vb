Imports System.Globalization
Imports Cylaza.Mediware.CAS.Core
Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>The billing page's reads (and the hold deletion) over the billing database.</summary>
    Public Class BillingBLL

        ''' <summary>The first column of the first row as text, or Nothing when there is no value.</summary>
        Friend Shared Function Text(sql As String, ParamArray args() As Object) As String
            Dim v As Object = SqlHelper.ExecuteScalar(sql, args)
            Return If(v Is Nothing OrElse IsDBNull(v), Nothing, Convert.ToString(v, CultureInfo.InvariantCulture))
        End Function

        ''' <summary>The current admission number, or "N" when the patient is not admitted.</summary>
        Public Function CheckPatientAdmittedStatus(ptNo As String) As String
            Dim ipNo As String = BL_FindIpNo(ptNo)
            Return If(ipNo = "", "N", ipNo)
        End Function

        ''' <summary>The current admission (not discharged) of the patient, or "".</summary>
        Public Function BL_FindIpNo(ptNo As String) As String
            Return If(Text("SELECT IP_NO FROM IP_ADMISSION WHERE PT_NO = @p0 AND IPC_STATUS IS NULL ORDER BY IPD_DATE DESC LIMIT 1", ptNo), "")
        End Function

        ''' <summary>
        ''' For discharge billing: the latest admission while it is current or discharged ('D'),
        ''' not once its final bill is settled ('F'), else "".
        ''' </summary>
        Public Function BL_FindDisIpNo(ptNo As String) As String
            Return If(Text("SELECT IP_NO FROM (SELECT IP_NO, IPC_STATUS FROM IP_ADMISSION WHERE PT_NO = @p0 ORDER BY IPD_DATE DESC LIMIT 1)" &
                " WHERE IPC_STATUS IS NULL OR IPC_STATUS = 'D'", ptNo), "")
        End Function

        ''' <summary>The admission's status: Ipc_Status is empty while admitted, set once discharged.</summary>
        Public Function CheckDischargeStatus(ipNo As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT IP_NO, IPC_STATUS AS Ipc_Status, IPD_DISDATE FROM IP_ADMISSION WHERE IP_NO = @p0", ipNo)
        End Function

        ''' <summary>
        ''' The patient header. With an admission number, scheme, insurance, room category and doctor
        ''' come from the admission; otherwise from the patient and his latest visit. IPC_STATUS is
        ''' the status of the latest admission (null while admitted or never admitted).
        ''' </summary>
        Public Function BL_Patientinfo(ptNo As String, ipNo As String, flag As Boolean, mhCode As String) As DataTable
            Return SqlHelper.GetDataTable(
                "SELECT p.PT_NO, p.PTC_EMPID AS Ptc_Empid, e.EMC_NAME AS Empname, s.SAC_ALIAS, p.SA_CODE, p.PTC_PTNAME," &
                " p.PTC_LOADD1, p.PTC_LOADD2, p.PTC_LOADD3, p.PTC_LOADD4, p.PTC_MOBILE, p.PTC_SEX, p.PTC_EMAIL, p.PTD_DOB," &
                " p.PTN_YEARAGE, p.PTN_MONTHAGE, p.PTN_DAYAGE, p.PTC_NATIONALITY, t.PTC_DESC, p.PT_CODE, p.PTC_INHOUSE," &
                " p.DONOR, p.PTC_TYPE, p.PTC_MLC, a.INS_SLNO AS ins_slno, sc.SC_CODE, sc.SCC_DESC, p.PK_CODE, pk.PKC_DESC," &
                " p.CU_CODE, c.CUC_NAME, COALESCE(a.RC_CODE, p.RC_CODE) AS RC_CODE, d.DO_CODE AS MULTIDOCODE," &
                " d.DOC_NAME AS MULTIDOCNAME, a.BLOCKIPCREDITBL, la.IPC_STATUS" &
                " FROM PT_PATIENT p LEFT JOIN EM_EMPLOYEE e ON e.EM_CODE = p.PTC_EMPID" &
                " LEFT JOIN SA_SALUTATION s ON s.SA_CODE = p.SA_CODE LEFT JOIN PT_TYPE t ON t.PT_CODE = p.PT_CODE" &
                " LEFT JOIN IP_ADMISSION a ON a.IP_NO = @p1 AND a.PT_NO = p.PT_NO" &
                " LEFT JOIN SC_SCHEME sc ON sc.SC_CODE = COALESCE(a.SC_CODE, p.SC_CODE)" &
                " LEFT JOIN PK_PACKAGE pk ON pk.PK_CODE = p.PK_CODE LEFT JOIN CU_CUSTOMER c ON c.CU_CODE = p.CU_CODE" &
                " LEFT JOIN DO_DOCTOR d ON d.DO_CODE = COALESCE(a.DO_CODE, (SELECT v.DO_CODE FROM VS_VISIT v" &
                "   WHERE v.PT_NO = p.PT_NO ORDER BY v.VSD_DATE DESC, v.VSC_SLNO DESC LIMIT 1))" &
                " LEFT JOIN IP_ADMISSION la ON la.IP_NO = (SELECT x.IP_NO FROM IP_ADMISSION x WHERE x.PT_NO = p.PT_NO" &
                "   ORDER BY x.IPD_DATE DESC LIMIT 1)" &
                " WHERE p.PT_NO = @p0 AND p.MH_CODE = @p2", ptNo, ipNo, mhCode)
        End Function

        ''' <summary>OP parameters: visit needed for OP credit (Opc_Visitbasedonopcredit), address layout (opc_newregtype).</summary>
        Public Function GetVisitReqFromOpparm() As DataTable
            Return SqlHelper.GetDataTable("SELECT * FROM OP_PARAM")
        End Function

        ''' <summary>Age on today's date in whole YEARS, MONTHS and DAYS.</summary>
        Public Function GetAgeDetails(dob As Date) As DataTable
            Dim today As Date = Date.Today, years As Integer = today.Year - dob.Year, months As Integer = today.Month - dob.Month
            Dim days As Integer = today.Day - dob.Day
            If days < 0 Then months -= 1 : days += Date.DaysInMonth(today.AddMonths(-1).Year, today.AddMonths(-1).Month)
            If months < 0 Then years -= 1 : months += 12
            Dim dt As New DataTable()
            dt.Columns.Add("YEARS", GetType(Integer)) : dt.Columns.Add("MONTHS", GetType(Integer)) : dt.Columns.Add("DAYS", GetType(Integer))
            dt.Rows.Add(years, months, days)
            Return dt
        End Function

        ''' <summary>The admission's current (shifted) room category, IPC_CURRCCODE.</summary>
        Public Function GetShiftedRoomCategory(ipNo As String, mhCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT IPC_CURRCCODE FROM IP_ADMISSION WHERE IP_NO = @p0 AND MH_CODE = @p1", ipNo, mhCode)
        End Function

        ''' <summary>
        ''' OP co-payment of the patient's insurance valid on the bill date: the given insurance,
        ''' else the visit's, else the primary one (of the scheme when one is given).
        ''' </summary>
        Public Function GetCoPayDetailsFromPatInsurance(ptNo As String, mhCode As String, billDate As Date, scCode As String, insSlno As String, ipNo As String, visitSlno As String, payType As String, dedCons As String) As DataTable
            Return SqlHelper.GetDataTable(
                "SELECT i.INS_SLNO, i.COPAY_BASEDON, i.INS_OPCOPAYPER AS COPAYMENTPER, i.OPN_PRODEDUCTPER, i.OPN_PRODEDUCTAMT" &
                " FROM INS_INSURANCE i WHERE i.PT_NO = @p0 AND i.MH_CODE = @p1 AND i.INC_ACTIVE = 'Y'" &
                " AND date(@p2) BETWEEN date(i.INS_VALIDFROM) AND date(i.INS_VALIDTO) AND (COALESCE(@p3, '') = '' OR i.SC_CODE = @p3)" &
                " AND i.INS_SLNO = COALESCE(CAST(NULLIF(@p4, '') AS INTEGER), (SELECT v.INS_SLNO FROM VS_VISIT v WHERE v.VSC_SLNO = @p5), i.INS_SLNO)" &
                " ORDER BY i.INC_PRIMARY DESC LIMIT 1", ptNo, mhCode, billDate, scCode, insSlno, visitSlno)
        End Function

        ''' <summary>IP co-payment: the insurance of the admission, valid on the bill date.</summary>
        Public Function GetCoPayDetailsofIPFromPatInsurance(ptNo As String, mhCode As String, billDate As Date, scCode As String, ipNo As String, dedCons As String) As DataTable
            Return SqlHelper.GetDataTable(
                "SELECT i.INS_SLNO, i.COPAY_BASEDON, i.INS_IPCOPAYPER AS COPAYMENTPER, i.OPN_PRODEDUCTPER, i.OPN_PRODEDUCTAMT" &
                " FROM IP_ADMISSION a JOIN INS_INSURANCE i ON i.INS_SLNO = a.INS_SLNO" &
                " WHERE a.IP_NO = @p4 AND a.PT_NO = @p0 AND a.MH_CODE = @p1 AND (COALESCE(@p3, '') = '' OR i.SC_CODE = @p3)" &
                " AND date(@p2) BETWEEN date(i.INS_VALIDFROM) AND date(i.INS_VALIDTO)", ptNo, mhCode, billDate, scCode, ipNo)
        End Function

        ''' <summary>The patient's insurance valid on the bill date (dd/MM/yyyy): the given one, else the primary one.</summary>
        Public Function BL_InsuranceDetails(ptNo As String, billDate As String, mhCode As String, scCode As String, insSlno As String) As DataTable
            Dim onDate As Date = Date.Today
            Call New GenFunction().ConvertToDate(billDate, onDate, "dd/MM/yyyy")
            Return SqlHelper.GetDataTable(
                "SELECT i.INS_SLNO, i.SC_CODE, s.SCC_DESC, i.CU_CODE FROM INS_INSURANCE i LEFT JOIN SC_SCHEME s ON s.SC_CODE = i.SC_CODE" &
                " WHERE i.PT_NO = @p0 AND i.MH_CODE = @p2 AND i.INC_ACTIVE = 'Y' AND date(@p1) BETWEEN date(i.INS_VALIDFROM) AND date(i.INS_VALIDTO)" &
                " AND (COALESCE(@p3, '') = '' OR i.SC_CODE = @p3)" &
                " AND (i.INS_SLNO = CAST(NULLIF(@p4, '') AS INTEGER) OR (COALESCE(@p4, '') = '' AND i.INC_PRIMARY = 'Y'))",
                ptNo, onDate, mhCode, scCode, insSlno)
        End Function

        ''' <summary>The insurer (customer) of an insurance: Customer, Cu_Code.</summary>
        Public Function GetCustomerForInsurance(insSlno As String, mhCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT c.CUC_NAME AS Customer, c.CU_CODE AS Cu_Code FROM INS_INSURANCE i" &
                " JOIN CU_CUSTOMER c ON c.CU_CODE = i.CU_CODE WHERE i.INS_SLNO = @p0 AND i.MH_CODE = @p1", insSlno, mhCode)
        End Function

        ''' <summary>Tax required ("Y"/"N") for the admission; Nothing when unknown.</summary>
        Public Function GetIPTaxRqrdParam(ipNo As String) As String
            Return Text("SELECT IPC_TAXREQD FROM IP_ADMISSION WHERE IP_NO = @p0", ipNo)
        End Function

        ''' <summary>Tax required ("Y"/"N") for the visit; Nothing when unknown.</summary>
        Public Function GetOPTaxRqrdParam(visitSlno As String) As String
            Return Text("SELECT VSC_TAXREQD FROM VS_VISIT WHERE VSC_SLNO = @p0", visitSlno)
        End Function

        ''' <summary>
        ''' The pending lines of procedure request prSlno (optionally one procedure, or one category
        ''' type/code): rate for an admission from its room category, else the OP rate; package
        ''' lines at the package rate. PK is "True"/"False"; PDN_TAXSPLITPER is the first split's share of the tax in percent.
        ''' </summary>
        Public Function BL_Procedure(prSlno As String, mhCode As String, pdCode As String, aliasBased As String, pcType As String) As DataTable
            Return SqlHelper.GetDataTable(
                "SELECT r.PR_SLNO AS ProMastSlNo, r.PT_NO, r.IP_NO, d.PRN_ITEMSLNO AS ItemSlno, d.PD_CODE, d.PD_CODE AS ProcedureCode," &
                " p.PDC_DESC AS Procedure, c.PCC_DESC AS Category, c.PC_CODE AS CategoryCode, c.PCC_TYPE, p.PDC_ALIAS, l.LBC_DESC AS Lab," &
                " p.LB_CODE AS LabCode, d.PRN_QTY AS Units, COALESCE(k.PKN_RATE, pr.PDN_AMOUNT, p.PDN_RATE, 0.0) AS Rate," &
                " 0.0 AS Disc, 0.0 AS DiscAmt, COALESCE(k.PKN_RATE, pr.PDN_AMOUNT, p.PDN_RATE, 0.0) * d.PRN_QTY AS NetAmt," &
                " 0.0 AS Ded, 0.0 AS Deduct, 0.0 AS Co, 0.0 AS CoPayAmt, '' AS DiscAuth, '' AS DiscAuthCode, '' AS DiscountCategory," &
                " '' AS DiscountCategoryCode, CASE WHEN r.PK_CODE IS NULL THEN 'False' ELSE 'True' END AS PK, r.PK_CODE," &
                " COALESCE(d.PRN_DOCREQRATE, 0.0) AS PRN_DOCREQRATE, COALESCE(d.PRN_DOAPPROVEDQTY, 0.0) AS PRN_DOAPPROVEDQTY," &
                " p.PDC_RATEDIT, p.PDC_DEDCONS, p.ALLOWZERORATE, p.PDN_MINRATE AS Minrate, p.PDN_MAXRATE AS Maxrate, d.PRC_TOOTHNO," &
                " d.PAC_REJECT, d.PPC_CODE AS Ppc_Code, '0' AS Saved, '0' AS Removed, '0' AS Edited, r.REMARKS, r.INS_APPROVALCODE," &
                " r.USC_PICKUPUSERCODE, r.USD_PICKUPDATE, r.DO_CODE, doc.DOC_NAME, ref.DOC_NAME AS RefDoctor, r.REFDO_CODE AS RefDoctorCode," &
                " h.RHC_DESC AS RefHospital, r.RH_CODE AS RefHospitalCode, b.BDC_NO, a.BD_CODE, rc.RTC_DESC AS Rtc_Desc," &
                " t.TXC_DESC AS Tax, p.TX_CODE AS Taxcode, COALESCE(t.TXN_SALEPER, 0.0) AS TaxSalePer," &
                " CASE WHEN t.TXN_SALEPER > 0 THEN t.TXN_SPLITPER * 100.0 / t.TXN_SALEPER ELSE 0.0 END AS PDN_TAXSPLITPER, COALESCE(t.Txn_Cessper, 0.0) AS Txn_Cessper" &
                " FROM PR_REQUEST r JOIN PR_DETAIL d ON d.PR_SLNO = r.PR_SLNO JOIN PD_PROCEDURE p ON p.PD_CODE = d.PD_CODE" &
                " LEFT JOIN PC_CATEGORY c ON c.PC_CODE = p.PC_CODE LEFT JOIN LB_LAB l ON l.LB_CODE = p.LB_CODE" &
                " LEFT JOIN TX_TAX t ON t.TX_CODE = p.TX_CODE LEFT JOIN DO_DOCTOR doc ON doc.DO_CODE = r.DO_CODE" &
                " LEFT JOIN DO_DOCTOR ref ON ref.DO_CODE = r.REFDO_CODE LEFT JOIN RH_REFHOSPITAL h ON h.RH_CODE = r.RH_CODE" &
                " LEFT JOIN IP_ADMISSION a ON a.IP_NO = r.IP_NO LEFT JOIN BD_BED b ON b.BD_CODE = a.BD_CODE" &
                " LEFT JOIN RC_ROOMCAT rc ON rc.RC_CODE = COALESCE(a.IPC_CURRCCODE, a.RC_CODE)" &
                " LEFT JOIN PD_RATE pr ON pr.PD_CODE = d.PD_CODE AND pr.RC_CODE = rc.RC_CODE" &
                " LEFT JOIN PK_DETAIL k ON k.PK_CODE = r.PK_CODE AND k.PD_CODE = d.PD_CODE" &
                " WHERE r.PR_SLNO = @p0 AND r.MH_CODE = @p1 AND r.PRC_STATUS = 'P' AND d.PRC_STATUS = 'P'" &
                " AND (COALESCE(@p2, '') = '' OR d.PD_CODE = @p2) AND (COALESCE(@p3, '') = '' OR c.PCC_TYPE = @p3 OR c.PC_CODE = @p3)" &
                " ORDER BY d.PRN_ITEMSLNO", prSlno, mhCode, pdCode, pcType)
        End Function

        ''' <summary>
        ''' A procedure under a scheme: Sc_Status (Y when the scheme covers it), Pdn_Rate (for an IP
        ''' bill the room category's rate, else the OP rate) and Scheme_Desc.
        ''' </summary>
        Public Function GetProcedureDetails(pdCode As String, mhCode As String, scCode As String, ipFlag As String, rcCode As String) As DataTable
            Return SqlHelper.GetDataTable(
                "SELECT p.PD_CODE, COALESCE(s.SC_STATUS, 'N') AS Sc_Status, COALESCE(s.SCC_SCHEMEDESC, p.PDC_DESC) AS Scheme_Desc," &
                " CASE WHEN COALESCE(@p3, '') <> '' THEN COALESCE(r.PDN_AMOUNT, p.PDN_RATE) ELSE p.PDN_RATE END AS Pdn_Rate" &
                " FROM PD_PROCEDURE p LEFT JOIN SC_PROCEDURE s ON s.PD_CODE = p.PD_CODE AND s.SC_CODE = @p2" &
                " LEFT JOIN PD_RATE r ON r.PD_CODE = p.PD_CODE AND r.RC_CODE = @p4 WHERE p.PD_CODE = @p0 AND p.MH_CODE = @p1",
                pdCode, mhCode, scCode, ipFlag, rcCode)
        End Function

        ''' <summary>A procedure's terms under a scheme: rates, discount, co-pay, approval, discount authority and category.</summary>
        Public Function GetCopayWithScheme(scCode As String, ipop As String, rcCode As String, pdCode As String, mhCode As String, insSlno As String) As DataTable
            Return SqlHelper.GetDataTable(
                "SELECT s.SC_CODE, s.PD_CODE, s.SC_STATUS, s.SCN_OPRATE, s.SCN_IPRATE, s.SCN_DISCOUNTPER, s.SCN_COPAYPER," &
                " s.SC_APPROVALREQ, s.SCC_DACODE, a.DAC_DESC, s.SCC_DCCODE, c.DCC_DESC FROM SC_PROCEDURE s" &
                " JOIN SC_SCHEME h ON h.SC_CODE = s.SC_CODE LEFT JOIN DA_AUTHORITY a ON a.DA_CODE = s.SCC_DACODE" &
                " LEFT JOIN DC_DISCCATEGORY c ON c.DC_CODE = s.SCC_DCCODE WHERE s.SC_CODE = @p0 AND s.PD_CODE = @p1 AND h.MH_CODE = @p2",
                scCode, pdCode, mhCode)
        End Function

        ''' <summary>Co-payment of an insurance for the procedure's category (IP, OP, exclude from limit).</summary>
        Public Function GetCoperBasedOnCategory(insSlno As String, pdCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT c.INS_IPCOPAYPER, c.INS_OPCOPAYPER, c.INC_EXCLUDELIMIT FROM INS_CATCOPAY c" &
                " JOIN PD_PROCEDURE p ON p.PC_CODE = c.PC_CODE WHERE c.INS_SLNO = @p0 AND p.PD_CODE = @p1", insSlno, pdCode)
        End Function

        ''' <summary>The IP amount and discount amount of a procedure in a room category.</summary>
        Public Function GetIPProcRate(rcCode As String, pdCode As String, mhCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT r.PDN_AMOUNT, COALESCE(r.PDN_DISCAMOUNT, 0.0) AS PDN_DISCAMOUNT FROM PD_RATE r" &
                " JOIN PD_PROCEDURE p ON p.PD_CODE = r.PD_CODE WHERE r.RC_CODE = @p0 AND r.PD_CODE = @p1 AND p.MH_CODE = @p2",
                rcCode, pdCode, mhCode)
        End Function

        ''' <summary>The procedures of a package (or one of them) as bill lines at their package units and rate, with tax and rate settings; a line of the scheme comes first.</summary>
        Public Function Billing_GetProcedureByPackage(mhCode As String, pkCode As String, ipNo As String, scCode As String, rcCode As String, pdCode As String, doCode As String) As DataTable
            Return SqlHelper.GetDataTable(
                "SELECT k.PK_CODE, k.PKC_DESC, k.PKN_AMOUNT, d.PD_CODE AS ProcedureCode, p.PDC_DESC AS Procedure, c.PC_CODE AS CategoryCode," &
                " c.PCC_DESC AS Category, c.PCC_TYPE, p.PDC_ALIAS, p.LB_CODE AS LabCode, l.LBC_DESC AS Lab, d.PKN_QTY AS Units," &
                " d.PKN_RATE AS Rate, d.PKN_QTY * d.PKN_RATE AS NetAmt, COALESCE(d.SC_CODE, '') AS SC_CODE, t.TXC_DESC AS Tax, p.TX_CODE AS Taxcode," &
                " COALESCE(t.TXN_SALEPER, 0.0) AS TaxSalePer, p.PDC_RATEDIT AS RateEdit, p.PDC_DEDCONS AS InsConsult, p.ALLOWZERORATE AS AllowZeroRate," &
                " p.PDN_MINRATE AS Minrate, p.PDN_MAXRATE AS Maxrate," &
                " CASE WHEN t.TXN_SALEPER > 0 THEN t.TXN_SPLITPER * 100.0 / t.TXN_SALEPER ELSE 0.0 END AS PDN_TAXSPLITPER, COALESCE(t.Txn_Cessper, 0.0) AS Txn_Cessper" &
                " FROM PK_PACKAGE k JOIN PK_DETAIL d ON d.PK_CODE = k.PK_CODE JOIN PD_PROCEDURE p ON p.PD_CODE = d.PD_CODE" &
                " LEFT JOIN PC_CATEGORY c ON c.PC_CODE = p.PC_CODE LEFT JOIN LB_LAB l ON l.LB_CODE = p.LB_CODE" &
                " LEFT JOIN TX_TAX t ON t.TX_CODE = p.TX_CODE WHERE k.MH_CODE = @p0 AND k.PK_CODE = @p1" &
                " AND (COALESCE(@p3, '') = '' AND d.SC_CODE IS NULL OR COALESCE(@p3, '') <> '' AND COALESCE(d.SC_CODE, @p3) = @p3)" &
                " AND (COALESCE(@p2, '') = '' OR d.PD_CODE = @p2) ORDER BY d.SC_CODE IS NULL, p.PC_CODE, d.PD_CODE",
                mhCode, pkCode, pdCode, scCode)
        End Function

        ''' <summary>The default patient type of a bill without a patient (hoc_nonptdefault_ptcode, PTC_DESC).</summary>
        Public Function GetPackageApprovalStatus() As DataTable
            Return SqlHelper.GetDataTable("SELECT h.hoc_nonptdefault_ptcode, t.PTC_DESC FROM MH_HOSPITAL h LEFT JOIN PT_TYPE t ON t.PT_CODE = h.hoc_nonptdefault_ptcode")
        End Function

        ''' <summary>The hospital's billing parameters (bill types, OP credit collection, partial pay, ...).</summary>
        Public Function GetAssameBillType(mhCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT * FROM MH_HOSPITAL WHERE MH_CODE = @p0", mhCode)
        End Function

        ''' <summary>The lab bill outlet and counter of a nursing station.</summary>
        Public Function GetNursparamDetails(nsCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT * FROM NS_STATION WHERE NS_CODE = @p0", nsCode)
        End Function

        ''' <summary>Bed and room of an admission.</summary>
        Public Function GetAdmittedPatientBedNo(ipNo As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT b.BDC_NO, b.BD_CODE, r.RMC_DESC FROM IP_ADMISSION a JOIN BD_BED b ON b.BD_CODE = a.BD_CODE" &
                " LEFT JOIN RM_ROOM r ON r.RM_CODE = b.RM_CODE WHERE a.IP_NO = @p0", ipNo)
        End Function

        ''' <summary>The discount the patient still has available, or "0".</summary>
        Public Function GetAvailablePatientAvailableDiscount(ptNo As String) As String
            Return If(Text("SELECT PTN_AVAILDISCOUNT FROM PT_PATIENT WHERE PT_NO = @p0 AND PTN_AVAILDISCOUNT > 0", ptNo), "0")
        End Function

        ''' <summary>Referral doctor and hospital of the visit (or of today's visit of the patient to the doctor).</summary>
        Public Function GetRefhospitaldoctor(visitSlno As String, mhCode As String, ptNo As String, doCode As String) As DataTable
            Return SqlHelper.GetDataTable(
                "SELECT v.VSC_SLNO, d.DOC_NAME, v.VSC_REFREQDOCODE, h.RHC_DESC, v.VSC_REFREQHOCODE FROM VS_VISIT v" &
                " LEFT JOIN DO_DOCTOR d ON d.DO_CODE = v.VSC_REFREQDOCODE LEFT JOIN RH_REFHOSPITAL h ON h.RH_CODE = v.VSC_REFREQHOCODE" &
                " WHERE v.MH_CODE = @p1 AND v.PT_NO = @p2 AND (v.VSC_SLNO = @p0 OR COALESCE(@p0, '') = '' AND v.DO_CODE = @p3" &
                " AND date(v.VSD_DATE) = date('now', 'localtime')) ORDER BY v.VSC_SLNO DESC LIMIT 1", visitSlno, mhCode, ptNo, doCode)
        End Function

        ''' <summary>The insurance registered with the visit, valid on the visit date: INS_SLNO, SC_CODE, SCC_DESC.</summary>
        Public Function GetRPInsslno(visitDate As Date, ptNo As String, mhCode As String, visitSlno As String, doCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT i.INS_SLNO, i.SC_CODE, s.SCC_DESC FROM VS_VISIT v JOIN INS_INSURANCE i ON i.INS_SLNO = v.INS_SLNO" &
                " LEFT JOIN SC_SCHEME s ON s.SC_CODE = i.SC_CODE WHERE v.VSC_SLNO = @p3 AND v.PT_NO = @p1 AND v.MH_CODE = @p2" &
                " AND date(@p0) BETWEEN date(i.INS_VALIDFROM) AND date(i.INS_VALIDTO)", visitDate, ptNo, mhCode, visitSlno)
        End Function

        ''' <summary>Whether a credit bill to the customer needs an OP visit ("Y"/"N").</summary>
        Public Function VisitReqForCustomer(cuCode As String) As String
            Return If(Text("SELECT CUC_VISITREQ FROM CU_CUSTOMER WHERE CU_CODE = @p0", cuCode), "N")
        End Function

        ''' <summary>The number of the patient's visits (not cancelled) on the date.</summary>
        Public Function GetPatientVisitCount(ptNo As String, visitDate As Date, mhCode As String) As Integer
            Return CInt(SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM VS_VISIT WHERE PT_NO = @p0 AND date(VSD_DATE) = date(@p1)" &
                " AND MH_CODE = @p2 AND COALESCE(VSC_CANCEL, 'N') <> 'Y'", ptNo, visitDate, mhCode))
        End Function

        ''' <summary>The patient's visits on the date (to the doctor, when given) that are billed ("Y") or not ("N").</summary>
        Public Function GetPatientVisitDetails(ptNo As String, visitDate As Date, mhCode As String, doCode As String, billed As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT VSC_SLNO AS Vsc_Slno, DO_CODE, OPC_VISITCOMPLETION AS Opc_Visitcompletion, VSC_REOPENED AS Vsc_Reopened" &
                " FROM VS_VISIT WHERE PT_NO = @p0 AND date(VSD_DATE) = date(@p1) AND MH_CODE = @p2 AND COALESCE(VSC_CANCEL, 'N') <> 'Y'" &
                " AND (COALESCE(@p3, '') = '' OR DO_CODE = @p3) AND VSC_BILLED = @p4 ORDER BY VSC_SLNO DESC", ptNo, visitDate, mhCode, doCode, billed)
        End Function

        ''' <summary>A doctor's name (Doc_Name), of the speciality when one is given.</summary>
        Public Function GetDoctorListForPackage(doCode As String, spCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT DO_CODE, DOC_NAME AS Doc_Name, SP_CODE FROM DO_DOCTOR WHERE DO_CODE = @p0" &
                " AND (COALESCE(@p1, '') = '' OR SP_CODE = @p1)", doCode, spCode)
        End Function

        ''' <summary>
        ''' Earlier bills (not cancelled, not bill bmcSlno) of the procedure for the patient within
        ''' its repeat duration (days before the bill date), latest first.
        ''' </summary>
        Public Function GetDuplicateProcedureDetails(billDate As Date, ptNo As String, pdCode As String, mhCode As String, bmcSlno As String) As DataTable
            Return SqlHelper.GetDataTable(
                "SELECT p.pdn_repeatduration, p.pdn_duration, p.PDC_DESC AS pdc_desc, strftime('%d/%m/%Y', m.BMD_DATE) AS bmd_date, m.PT_NO AS pt_no" &
                " FROM BL_BILLDETL d JOIN BL_BILLMAST m ON m.BMC_SLNO = d.BMC_SLNO JOIN PD_PROCEDURE p ON p.PD_CODE = d.PD_CODE" &
                " WHERE m.PT_NO = @p1 AND d.PD_CODE = @p2 AND m.MH_CODE = @p3 AND COALESCE(m.BMC_CANCEL, '') <> 'C'" &
                " AND m.BMC_SLNO <> COALESCE(CAST(NULLIF(@p4, '') AS INTEGER), 0)" &
                " AND julianday(date(@p0)) - julianday(date(m.BMD_DATE)) BETWEEN 0 AND p.pdn_repeatduration - 1" &
                " ORDER BY m.BMD_DATE DESC", billDate, ptNo, pdCode, mhCode, bmcSlno)
        End Function

        ''' <summary>A customer with its insurance flag, scheme and referral hospital.</summary>
        Public Function GetInsuredCustomer(cuCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT c.CU_CODE, c.CUC_NAME, c.CUC_INSURANCE, c.SC_CODE, s.SCC_DESC, c.RH_CODE, h.RHC_DESC" &
                " FROM CU_CUSTOMER c LEFT JOIN SC_SCHEME s ON s.SC_CODE = c.SC_CODE LEFT JOIN RH_REFHOSPITAL h ON h.RH_CODE = c.RH_CODE" &
                " WHERE c.CU_CODE = @p0", cuCode)
        End Function

        ''' <summary>"Y" when the user's day at the counter and outlet is closed on or after the bill date, else "".</summary>
        Public Function GetOPDayclose(bmcSlno As String, cnCode As String, ouCode As String, usCode As String, billDate As Date, closeType As String) As String
            Return If(Text("SELECT 'Y' FROM BL_DAYCLOSE WHERE CN_CODE = @p0 AND OU_CODE = @p1 AND US_CODE = @p2" &
                " AND date(DCD_DATE) >= date(@p3) AND DCC_TYPE = @p4 LIMIT 1", cnCode, ouCode, usCode, billDate, closeType), "")
        End Function

        ''' <summary>Deletes a held bill of the patient with its lines; False when there is no such hold.</summary>
        Public Function DeleteHoldBillDetails(holdSlno As String, ptNo As String) As Boolean
            If SqlHelper.ExecuteNonQuery("DELETE FROM BL_HOLD WHERE HOLD_SLNO = @p0 AND PT_NO = @p1", holdSlno, ptNo) = 0 Then Return False
            SqlHelper.ExecuteNonQuery("DELETE FROM BL_HOLDDETL WHERE HOLD_SLNO = @p0", holdSlno)
            Return True
        End Function

        ''' <summary>A saved bill: one row per line with the header's columns (BMD_DATE as dd/MM/yyyy).</summary>
        Public Function BL_BilledDetails(bmcSlno As String, aliasBased As String) As DataTable
            Return SqlHelper.GetDataTable(
                "SELECT m.BMC_SLNO, m.BM_NO, strftime('%d/%m/%Y', m.BMD_DATE) AS BMD_DATE, strftime('%d/%m/%Y %H:%M:%S', m.BMD_DATE) AS BMD_DATEI," &
                " m.US_CODE, m.PT_NO, m.IP_NO, m.VSC_SLNO, m.BMC_IPOP, m.BMC_CACR, m.DO_CODE, dr.DOC_NAME, m.BMC_DOCODE, rd.DOC_NAME AS refDOC_NAME," &
                " m.RH_CODE, h.RHC_DESC, m.CU_CODE, cu.CUC_NAME, m.CMT_CODE, cm.CMT_DESC, m.SC_CODE, sc.SCC_DESC, m.INS_SLNO," &
                " m.PK_CODE, pk.PKC_DESC, m.RC_CODE, rc.RTC_DESC, bd.BDC_NO, m.BD_CODE AS BD_NO, m.SA_CODE, sa.SAC_ALIAS," &
                " m.BMC_NAME AS PTC_NAME, m.BMC_LOADD1, m.BMC_LOADD2, m.BMC_MOBILENO, m.BMC_EMAIL, m.BMC_NATIONALITY, m.BMC_PTCODE," &
                " pt.PTC_DESC, m.BMC_SEX AS PTC_SEX, m.BMN_YEARAGE AS PTN_YEARAGE, m.BMN_MONTHAGE AS PTN_MONTHAGE, m.BMN_DAYAGE AS PTN_DAYAGE," &
                " COALESCE(m.BMN_GROAMT, 0.0) AS BMN_GROAMT, COALESCE(m.BMN_DISAMT, 0.0) AS BMN_DISAMT, COALESCE(m.BMN_NETAMT, 0.0) AS BMN_NETAMT," &
                " COALESCE(m.BMN_TOTTAX, 0.0) AS Bmn_Tottax, COALESCE(m.BMN_TOTCESS, 0.0) AS Bmn_Totcess, COALESCE(m.RPN_PTPAYABLE, 0.0) AS RPN_PTPAYABLE," &
                " COALESCE(m.BMN_NONINSURED, 0.0) AS noninsuredAmt, COALESCE(m.BMN_CASH, 0.0) AS BMN_CASH, m.BMN_CARD, m.BMN_CHEQUE, m.BMN_CREDIT," &
                " m.BMN_CRRECVD AS Crrecvd, COALESCE(m.BMN_ADVAMOUNT, 0.0) AS BMN_ADVAMOUNT, m.BMN_BALANCECASHRETURN, m.BMN_REFUND AS bmn_refund," &
                " m.BMC_TAXONNET, m.BMC_COPERBASEDON, m.BMC_REMARKS, m.BMC_CANCEL AS bmc_cancel, m.BMC_STAFFCREDIT AS Bmc_Staffcredit," &
                " m.BMC_EMPCODE AS Bmc_Empcode, em.EMC_NAME AS EmpName, m.BMC_CARDNO, m.BMC_CARDNAME, m.BMC_CARDAPPCODE, m.BMC_CCAUTHCODE," &
                " m.BKC_CODE, m.SW_CODE, m.BMC_CHQNO, m.BMD_CHQDATE, m.BMD_EXPDATE, m.BMC_ACCNO, m.DMC_SLNO, m.BIC_CLAIM AS Bic_Claim, m.BMC_BANKNAME AS BMC_NAME," &
                " d.BMC_CNT, c.PCC_DESC AS Category, c.PC_CODE AS CategoryCode, p.PDC_ALIAS AS Alias, p.PDC_DESC AS Procedure," &
                " d.PD_CODE AS ProcedureCode, l.LBC_DESC AS Lab, d.LB_CODE AS LabCode, COALESCE(d.BDN_UNITS, 0.0) AS Units," &
                " COALESCE(d.BDN_RATE, 0.0) AS Rate, COALESCE(d.BDN_DISCPER, 0.0) AS Disc, COALESCE(d.BDN_DISCAMT, 0.0) AS DiscAmt," &
                " COALESCE(d.BDN_NETAMT, 0.0) AS NetAmt, COALESCE(d.BDN_DEDPER, 0.0) AS Ded, COALESCE(d.BDN_DEDUCT, 0.0) AS Deduct," &
                " COALESCE(d.BDN_COPAYPER, 0.0) AS Co, COALESCE(d.BDN_COPAYAMT, 0.0) AS CoPayAmt, da.DAC_DESC AS DiscAuth, d.DA_CODE AS DiscAuthCode," &
                " dc.DCC_DESC AS DiscountCategory, d.DC_CODE AS DiscountCategoryCode, d.BDC_INSURED AS Insured, '1' AS Saved, '0' AS Removed," &
                " '0' AS Edited, d.PR_SLNO, c.PCC_TYPE AS pcc_type, p.PDC_DEDCONS, p.PDC_RATEDIT, p.ALLOWZERORATE, p.PDN_MINRATE AS Minrate," &
                " p.PDN_MAXRATE AS Maxrate, sp.SCC_SCHEMEDESC AS Scheme_Desc, d.PK_CODE AS Pkcode, d.PK_CODE AS packagecode, CASE WHEN COALESCE(d.PK_CODE, '') <> '' THEN 'Y' ELSE 'N' END AS PK, d.BMC_DO_CODE," &
                " d.BDC_PICKUPBY, d.BDC_PICKUPDATE, d.BDC_REMARKS, d.BDC_TOOTHNO, d.BDC_RADACCEPTED, d.BMC_SCOLL AS bmc_scoll, d.BMC_APPROVALREQ," &
                " d.INS_APPROVALCODE, d.OPC_SLNO AS opc_slno, d.PPC_CODE AS Pp_Code, tx.TXC_DESC AS Tax, d.TX_CODE AS TaxCode," &
                " COALESCE(d.BDN_TAXSALEPER, 0.0) AS Taxsaleper, COALESCE(d.BDN_TAXAMT, 0.0) AS Taxamt, COALESCE(d.Bdn_Taxsplitper, 0.0) AS Bdn_Taxsplitper," &
                " COALESCE(d.Bdn_Tottaxch, 0.0) AS Bdn_Tottaxch, COALESCE(d.Bdn_Tottaxcr, 0.0) AS Bdn_Tottaxcr, COALESCE(d.Bdn_Taxsplit1ch, 0.0) AS Bdn_Taxsplit1ch," &
                " COALESCE(d.Bdn_Taxsplit1cr, 0.0) AS Bdn_Taxsplit1cr, COALESCE(d.Bdn_Taxsplit2ch, 0.0) AS Bdn_Taxsplit2ch," &
                " COALESCE(d.Bdn_Taxsplit2cr, 0.0) AS Bdn_Taxsplit2cr, COALESCE(d.Bdn_Cessper, 0.0) AS Bdn_Cessper, COALESCE(d.Bdn_Totcess, 0.0) AS Bdn_Totcess," &
                " COALESCE(d.Bdn_Totcessch, 0.0) AS Bdn_Totcessch, COALESCE(d.Bdn_Totcesscr, 0.0) AS Bdn_Totcesscr" &
                " FROM BL_BILLMAST m JOIN BL_BILLDETL d ON d.BMC_SLNO = m.BMC_SLNO JOIN PD_PROCEDURE p ON p.PD_CODE = d.PD_CODE" &
                " LEFT JOIN PC_CATEGORY c ON c.PC_CODE = p.PC_CODE LEFT JOIN LB_LAB l ON l.LB_CODE = d.LB_CODE" &
                " LEFT JOIN DO_DOCTOR dr ON dr.DO_CODE = m.DO_CODE LEFT JOIN DO_DOCTOR rd ON rd.DO_CODE = m.BMC_DOCODE" &
                " LEFT JOIN RH_REFHOSPITAL h ON h.RH_CODE = m.RH_CODE LEFT JOIN CU_CUSTOMER cu ON cu.CU_CODE = m.CU_CODE" &
                " LEFT JOIN CM_COMPLITYPE cm ON cm.CMT_CODE = m.CMT_CODE LEFT JOIN SC_SCHEME sc ON sc.SC_CODE = m.SC_CODE" &
                " LEFT JOIN SC_PROCEDURE sp ON sp.SC_CODE = m.SC_CODE AND sp.PD_CODE = d.PD_CODE LEFT JOIN PK_PACKAGE pk ON pk.PK_CODE = m.PK_CODE" &
                " LEFT JOIN RC_ROOMCAT rc ON rc.RC_CODE = m.RC_CODE LEFT JOIN BD_BED bd ON bd.BD_CODE = m.BD_CODE" &
                " LEFT JOIN SA_SALUTATION sa ON sa.SA_CODE = m.SA_CODE LEFT JOIN PT_TYPE pt ON pt.PT_CODE = m.BMC_PTCODE" &
                " LEFT JOIN EM_EMPLOYEE em ON em.EM_CODE = m.BMC_EMPCODE LEFT JOIN DA_AUTHORITY da ON da.DA_CODE = d.DA_CODE" &
                " LEFT JOIN DC_DISCCATEGORY dc ON dc.DC_CODE = d.DC_CODE LEFT JOIN TX_TAX tx ON tx.TX_CODE = d.TX_CODE" &
                " WHERE m.BMC_SLNO = @p0 ORDER BY d.BMC_CNT", bmcSlno)
        End Function
    End Class
End Namespace
