''' <summary>Job 12: the page methods the page's script calls, each with good input and with one its code checks for.</summary>
Public Class PageMethodTests
    ''' <summary>Calls a page method that takes paramData with the name/value pairs given.</summary>
    Private Shared Function Params(client As PageClient, name As String, ParamArray pairs() As String) As String
        Dim items As New List(Of String)
        ' Pairs are read as name, value, so an odd count fails on pairs(i + 1). Nothing becomes
        ' JSON null; any other value is quoted as it stands, so it must hold no quote or
        ' backslash.
        For i = 0 To pairs.Length - 1 Step 2
            items.Add("""" & pairs(i) & """:" & If(pairs(i + 1) Is Nothing, "null", """" & pairs(i + 1) & """"))
        Next
        ' E.g. Params(client, "CheckCashlimit", "cash", "500") posts {"paramData":{"cash":"500"}}.
        Return client.PageMethod(name, "{""paramData"":{" & String.Join(",", items) & "}}")
    End Function

    <Fact>
    Public Sub EachPageMethodAnswersAndChecksItsInput()
        Using client As New PageClient()
            Dim today = Date.Today.ToString("dd/MM/yyyy")
            ' For MH000001 the procedure's record comes back; for MH000005 the answer is the empty
            ' object {"d":{}}.
            Assert.Contains("""pdc_desc"":""Complete Blood Count""", Params(client, "GetDuplicateProcedure", "mhCode", "MH01", "billDate", today, "itCode", "PD001", "patintNo", "MH000001"))
            Assert.Equal("{""d"":{}}", Params(client, "GetDuplicateProcedure", "mhCode", "MH01", "billDate", today, "itCode", "PD001", "patintNo", "MH000005"))

            ' Against IP000001's 2000.00 limit, 500 answers msg 0 and 2500 names the exceeded
            ' limit. A null cash, the input the method checks, answers an empty object.
            Assert.Equal("{""d"":{""msg"":""0""}}", Params(client, "CheckCashlimit", "cash", "500", "ipno", "IP000001", "hocode", "MH01", "prevcash", "0"))
            Assert.Contains("Cash limit 2000.00 exceeded", Params(client, "CheckCashlimit", "cash", "2500", "ipno", "IP000001", "hocode", "MH01", "prevcash", "0"))
            Assert.Equal("{""d"":{}}", Params(client, "CheckCashlimit", "cash", Nothing, "ipno", "IP000001", "hocode", "MH01", "prevcash", "0"))

            ' For customer CU03, 100 passes with success True and an empty msg; 6000 fails with
            ' the customer named.
            Assert.Equal("{""d"":{""success"":""True"",""msg"":""""}}", Params(client, "PatientCreditLimitChecking", "ptno", "MH000001", "visitdate", today, "cucode", "CU03", "cramount", "100", "prvCramount", "0"))
            Assert.Contains("Credit limit of City Corporate Ltd exceeded", Params(client, "PatientCreditLimitChecking", "ptno", "MH000001", "visitdate", today, "cucode", "CU03", "cramount", "6000", "prvCramount", "0"))

            ' The same hold serial fails for MH000001 and succeeds for MH000004; the failing call
            ' is made first.
            Assert.Equal("{""d"":{""success"":""False""}}", client.PageMethod("DeleteHoldDetails", "{""holdslno"":""2"",""ptno"":""MH000001""}"))
            Assert.Equal("{""d"":{""success"":""True""}}", client.PageMethod("DeleteHoldDetails", "{""holdslno"":""2"",""ptno"":""MH000004""}"))

            ' An unknown customer gets every field as an empty string, not an error.
            Assert.Contains("""sccode"":""SC01"",""SchemeDesc"":""Corporate Health Scheme""", Params(client, "GetCustomerInsurance", "custcode", "CU02"))
            Assert.Equal("{""d"":{""insCompany"":"""",""sccode"":"""",""SchemeDesc"":"""",""RefHospCode"":"""",""RefHospital"":""""}}", Params(client, "GetCustomerInsurance", "custcode", "NONE"))
        End Using
    End Sub
End Class
