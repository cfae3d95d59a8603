''' <summary>Job 1: the page opened at a counter, through the running site (scripts/start.sh).</summary>
Public Class OpenPageTests
    ''' <summary>
    ''' Shows the billing page opened right after sign-in, with the fixed bill types, a bill number
    ''' and today's date.
    ''' </summary>
    <Fact>
    Public Sub OpensAtCounterWithBillTypesNumberAndDate()
        Using client As New PageClient()
            Dim html = client.SignIn("U001", "MH01", "OU01", "CN01")
            Assert.Equal(Net.HttpStatusCode.OK, client.Status)
            ' Each bill type is matched as an option's visible text, whatever attributes the
            ' option tag carries.
            For Each billType In {"Cash", "Credit", "Complimentary", "InPatient", "OpCredit"}
                Assert.Matches("<option[^>]*>" & billType & "</option>", html)
            Next
            ' Only the number's form is fixed, LB/ and exactly six digits; the digits themselves
            ' are not.
            Assert.Matches("id=""lblBillNo"">LB/\d{6}<", html)
            ' The date is the test machine's today in dd/MM/yyyy, so site and test must agree on
            ' the date.
            Assert.Contains("lblBillDate"">" & Date.Today.ToString("dd/MM/yyyy"), html)
        End Using
    End Sub
End Class
