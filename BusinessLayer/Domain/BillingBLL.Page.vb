Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' The members that only the page's own methods (GetParameterDetails, GenerateBillNo,
    ''' SearchPatient, AdvanceView, the bill lock, the user's rights and discount limit, ...) call.
    ''' </summary>
    Partial Public Class BillingBLL

        ''' <summary>The hospital's billing parameters, MH_HOSPITAL's with MH_BILLPARAM's.</summary>
        Public Function GetBillingParameters(mhCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT H.MHC_BLCASH, H.MHC_BLCREDIT, H.MHC_BLCOMPLI, H.MHC_BLIPCREDIT, H.MHC_BLOPCREDIT, " &
                "H.MHC_ALIASBASED, H.MHC_CATSELECT, H.MHC_PENDINGSELECTION, H.MHC_SCHEMENAME, H.MHC_DUEALERT, P.BPC_CREDITEXCLPROC, " &
                "P.BPC_DUPLICATEITEM, P.BPC_ACCEPTAUTHORITY, P.BPC_NAMEEDIT, P.BPC_RATEEDIT, P.BPC_TAXCHANGE, P.BPN_BACKDAYS " &
                "FROM MH_HOSPITAL H LEFT JOIN MH_BILLPARAM P ON P.MH_CODE = H.MH_CODE WHERE H.MH_CODE = @p0", mhCode)
        End Function

        ''' <summary>
        ''' The next bill number of counter cnCode in financial year finYr: LB/ and six digits, one
        ''' more than the highest number the counter has given in that year.
        ''' </summary>
        Public Function GetNextBillNo(cnCode As String, finYr As String) As String
            Dim lastNo As Integer = 0
            For Each dr As DataRow In SqlHelper.GetDataTable("SELECT BM_NO, BMD_DATE FROM BL_BILLMAST WHERE CN_CODE = @p0", cnCode).Rows
                If SettingsBll.GetFinancialYear(CDate(dr("BMD_DATE"))) = finYr Then
                    lastNo = Math.Max(lastNo, CInt(Val(Mid(dr("BM_NO").ToString, InStrRev(dr("BM_NO").ToString, "/") + 1))))
                End If
            Next
            Return "LB/" & (lastNo + 1).ToString("000000")
        End Function

        Private Const PendingFrom As String = "FROM PR_REQUEST R JOIN PR_DETAIL D ON D.PR_SLNO = R.PR_SLNO AND D.PRC_STATUS = 'P' " &
            "JOIN PT_PATIENT P ON P.PT_NO = R.PT_NO LEFT JOIN DO_DOCTOR DR ON DR.DO_CODE = R.DO_CODE " &
            "LEFT JOIN PK_PACKAGE K ON K.PK_CODE = R.PK_CODE " &
            "WHERE R.PT_NO = @p0 AND R.MH_CODE = @p2 AND R.PRC_STATUS = 'P' " &
            "AND (@p1 IN ('', 'all') OR (CASE WHEN R.IP_NO IS NULL THEN 'O' ELSE 'I' END) = upper(substr(@p1, 1, 1))) "

        ''' <summary>
        ''' The patient's requests that still have pending items, of type ptType (IP, OP or all): one
        ''' row each, with the columns of the pending grid and of the pending list's heads.
        ''' </summary>
        Public Function GetPendingRequests(ptNo As String, ptType As String, mhCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT R.PR_SLNO, COALESCE(R.PRC_PRIORITY, 'N') AS PRC_PRIORITY, " &
                "strftime('%d/%m/%Y', R.PRD_DATE) AS PRD_DATE, strftime('%d/%m/%Y %H:%M', R.PRD_DATE) AS Prd_Ordered_Date, " &
                "CASE WHEN R.IP_NO IS NULL THEN 'OP' ELSE 'IP' END AS ptc_type, CASE WHEN R.IP_NO IS NULL THEN 'OP' ELSE 'IP' END AS Type, " &
                "MAX(COALESCE(D.PAC_REJECT, 'N')) AS PAC_REJECT, R.PT_NO, COALESCE(P.PTC_PHOTO, '') AS PtPhoto, COALESCE(BP.BPC_PHOTOURL, '') AS Photo, " &
                "COALESCE(S.SAC_ALIAS, '') AS SAC_ALIAS, P.PTC_PTNAME, DR.DOC_NAME, COALESCE(K.PKC_DESC, '') AS PKC_DESC, " &
                "COALESCE(R.PK_CODE, 'N') AS PK_CODE, COALESCE(RM.RMC_DESC, SP.SPC_DESC, '') AS OUC_DESC, R.REMARKS AS Prc_Drcomments, DR.US_CODE " &
                PendingFrom.Replace("WHERE", "LEFT JOIN SA_SALUTATION S ON S.SA_CODE = P.SA_CODE LEFT JOIN SP_SPECIALITY SP ON SP.SP_CODE = DR.SP_CODE " &
                "LEFT JOIN IP_ADMISSION A ON A.IP_NO = R.IP_NO LEFT JOIN BD_BED B ON B.BD_CODE = A.BD_CODE LEFT JOIN RM_ROOM RM ON RM.RM_CODE = B.RM_CODE " &
                "LEFT JOIN MH_BILLPARAM BP ON BP.MH_CODE = R.MH_CODE WHERE") &
                "GROUP BY R.PR_SLNO ORDER BY R.PRD_DATE, R.PR_SLNO", ptNo, ptType, mhCode)
        End Function

        ''' <summary>The pending items of the same requests, for the pending list's detail rows.</summary>
        Public Function GetPendingRequestItems(ptNo As String, ptType As String, mhCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT D.PR_SLNO, D.PD_CODE, COALESCE(R.PK_CODE, 'N') AS PK_CODE, COALESCE(R.PRC_PRIORITY, 'N') AS PRC_PRIORITY, " &
                "COALESCE(K.PKC_DESC, '') AS PKC_DESC, strftime('%d/%m/%Y', R.PRD_DATE) AS PRD_DATE, " &
                "strftime('%d/%m/%Y %H:%M', R.PRD_DATE) AS Prd_Ordered_Date, DR.US_CODE, D.PRN_QTY AS PendingQty, " &
                "PD.PDC_ALIAS AS CPT_CODE, PD.PDC_DESC, R.REMARKS " &
                PendingFrom.Replace("WHERE", "JOIN PD_PROCEDURE PD ON PD.PD_CODE = D.PD_CODE WHERE") &
                "ORDER BY D.PR_SLNO, D.PRN_ITEMSLNO", ptNo, ptType, mhCode)
        End Function

        ''' <summary>
        ''' The patient's advances that are not cancelled with their balance: with mode 0 only those
        ''' with a balance left, otherwise all of them.
        ''' </summary>
        Public Function GetPatientAdvances(ptNo As String, mhCode As String, mode As Integer) As DataTable
            Return SqlHelper.GetDataTable("SELECT AR_SLNO, AR_NO, ARD_DATE, ARC_DESCRIPTION, ARN_AMOUNT, COALESCE(ARN_SETTLEDAMT, 0) AS ARN_SETTLEDAMT, " &
                "ARN_AMOUNT - COALESCE(ARN_SETTLEDAMT, 0) AS BALANCE FROM AR_ADVANCE WHERE PT_NO = @p0 AND MH_CODE = @p1 " &
                "AND COALESCE(ARC_CANCEL, 'N') = 'N' AND (@p2 <> 0 OR ARN_AMOUNT - COALESCE(ARN_SETTLEDAMT, 0) > 0) ORDER BY ARD_DATE", ptNo, mhCode, mode)
        End Function

        ''' <summary>The other patients sharing the patient's link number, with their relation.</summary>
        Public Function GetLinkedPatients(ptNo As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT L.PT_NO AS PTC_SUBPTNO, L.PTC_PTNAME, " &
                "CASE L.PTC_SEX WHEN 'M' THEN 'Male' WHEN 'F' THEN 'Female' ELSE '' END AS Gender, COALESCE(L.PTC_LOADD1, '') AS PTC_LOADD1, " &
                "COALESCE(L.PTC_LOADD2, '') AS PTC_LOADD2, COALESCE(L.PTC_LOADD4, '') AS PTC_LOADD4, COALESCE(L.PTC_MOBILE, '') AS PTC_MOBILE, " &
                "COALESCE(RE.REC_DESC, '') AS relations FROM PT_PATIENT P JOIN PT_PATIENT L ON L.PTC_LINKPTNO = P.PTC_LINKPTNO AND L.PT_NO <> P.PT_NO " &
                "LEFT JOIN EM_DEPENDENT ED ON ED.PT_NO = L.PT_NO LEFT JOIN RE_RELATION RE ON RE.RE_CODE = ED.RE_CODE " &
                "WHERE P.PT_NO = @p0 ORDER BY L.PT_NO", ptNo)
        End Function

        ''' <summary>
        ''' The customer's credit limit and what is left of it: the limit less the credit of its
        ''' bills that are not cancelled, net of what has been received on them.
        ''' </summary>
        Public Function GetCustomerCreditLimit(cuCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT C.CUN_CREDITLIMIT, C.CUN_CREDITLIMIT - COALESCE((SELECT SUM(COALESCE(B.BMN_CREDIT, 0) - COALESCE(B.BMN_CRRECVD, 0)) " &
                "FROM BL_BILLMAST B WHERE B.CU_CODE = C.CU_CODE AND COALESCE(B.BMC_CANCEL, '') <> 'C'), 0) AS AVAILABLE " &
                "FROM CU_CUSTOMER C WHERE C.CU_CODE = @p0", cuCode)
        End Function

        ''' <summary>Who holds the lock of a saved bill (no row when it is free).</summary>
        Public Function GetBillLock(bmcSlno As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT L.US_CODE, U.USC_NAME, L.BLD_DATE FROM BL_BILLLOCK L " &
                "LEFT JOIN US_USER U ON U.US_CODE = L.US_CODE WHERE L.BMC_SLNO = @p0", bmcSlno)
        End Function

        ''' <summary>Locks a free bill to the user; True when the user holds the lock afterwards.</summary>
        Public Function LockBill(bmcSlno As String, usCode As String) As Boolean
            SqlHelper.ExecuteNonQuery("INSERT OR IGNORE INTO BL_BILLLOCK (BMC_SLNO, US_CODE, BLD_DATE) VALUES (@p0, @p1, @p2)", bmcSlno, usCode, DateTime.Now)
            Dim dtLock As DataTable = GetBillLock(bmcSlno)
            Return dtLock.Rows.Count > 0 AndAlso dtLock.Rows(0)("US_CODE").ToString = usCode
        End Function

        ''' <summary>The work status of a saved bill line; empty until work on it has started.</summary>
        Public Function GetBilledProcedureStatus(bmcSlno As String, pdCode As String, cnt As String) As String
            Return SqlHelper.ExecuteScalar("SELECT CASE WHEN BMC_SCOLL = 'Y' THEN 'Sample collected' WHEN BDC_RADACCEPTED = 'Y' THEN 'Accepted' ELSE '' END " &
                "FROM BL_BILLDETL WHERE BMC_SLNO = @p0 AND PD_CODE = @p1 AND BMC_CNT = @p2", bmcSlno, pdCode, cnt) & ""
        End Function

        ''' <summary>The user's edit, cancel and rate-edit rights.</summary>
        Public Function GetUserRights(usCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT USC_EDITRIGHTS, USC_CANCELRIGHTS, USC_RATEEDIT FROM US_USER WHERE US_CODE = @p0", usCode)
        End Function

        ''' <summary>The discount authorities whose limit is within that of the user's own authority.</summary>
        Public Function GetUserDiscountAuthorities(usCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT A.DA_CODE, A.DAC_DESC FROM US_USER U JOIN DA_AUTHORITY UA ON UA.DA_CODE = U.DA_CODE " &
                "JOIN DA_AUTHORITY A ON A.DAN_MAXPER <= UA.DAN_MAXPER WHERE U.US_CODE = @p0 ORDER BY A.DAN_MAXPER DESC, A.DAC_DESC", usCode)
        End Function

        ''' <summary>The highest discount percentage the user's authority allows (0 without one).</summary>
        Public Function GetUserDiscountLimit(usCode As String) As Decimal
            Return Val(SqlHelper.ExecuteScalar("SELECT A.DAN_MAXPER FROM US_USER U JOIN DA_AUTHORITY A ON A.DA_CODE = U.DA_CODE WHERE U.US_CODE = @p0", usCode) & "")
        End Function

        ''' <summary>The tax of that code: TX_CODE, TXC_DESC, TXN_SALEPER, Txn_Cessper (no row for an unknown code).</summary>
        Public Function GetTax(txCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT TX_CODE, TXC_DESC, TXN_SALEPER, COALESCE(Txn_Cessper, 0) AS Txn_Cessper FROM TX_TAX WHERE TX_CODE = @p0", txCode)
        End Function

        ''' <summary>The hospital's scheme of that code or description (any case): SC_CODE, SCC_DESC, CU_CODE.</summary>
        Public Function GetScheme(scheme As String, mhCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT SC_CODE, SCC_DESC, CU_CODE FROM SC_SCHEME WHERE MH_CODE = @p1 " &
                "AND (SC_CODE = @p0 OR upper(SCC_DESC) = upper(trim(@p0)))", scheme, mhCode)
        End Function

    End Class
End Namespace
