''' <summary>Job 6: the OP credit visit check (btGenerateVisit) of MH000001, who has a visit today with D001 and none with D002.</summary>
Public Class VisitCheckTests
    <Fact>
    Public Sub ChecksTheVisitForTheDoctor()
        Using client As New PageClient()
            client.SignIn("U001", "MH01", "OU01", "CN01")
            client.PostBack("btSearch", New Dictionary(Of String, String) From {{"txtPatientID", "MH000001"}})
            ' The bill type is set to O through ddlBill's own postback before any visit check.
            client.PostBack("ddlBill", New Dictionary(Of String, String) From {{"ddlBill", "O"}})

            Dim html = client.PostBack("btGenerateVisit", New Dictionary(Of String, String) From {{"hidDocCode", "D002"}, {"txtDoctor", "Meera Nair"}})
            Assert.Contains("ShowError('Warning','No visit for the doctor Meera Nair');", html)
            ' hidVisit is 3 after a failed check and 0 after a passed one.
            Assert.Equal("3", client.Fields("hidVisit"))

            html = client.PostBack("btGenerateVisit", New Dictionary(Of String, String) From {{"hidDocCode", "D001"}, {"txtDoctor", "Anil Kumar"}})
            Assert.DoesNotContain("ShowError(", html)
            Assert.Equal("0", client.Fields("hidVisit"))
            ' A passed check also fills the visit serial and the visit's referring doctor and
            ' hospital.
            Assert.Equal("1", client.Fields("hdvisitslno"))
            Assert.Equal("D004", client.Fields("hidRefDoctor"))
            Assert.Equal("Ravi Menon", client.Fields("txtRefDoctor"))
            Assert.Equal("Lakeside Clinic", client.Fields("txtRefHospital"))

            ' Running the failing check after a passed one shows the earlier visit serial is
            ' cleared, not kept.
            client.PostBack("btGenerateVisit", New Dictionary(Of String, String) From {{"hidDocCode", "D002"}, {"txtDoctor", "Meera Nair"}})
            Assert.Equal("", client.Fields("hdvisitslno")) ' a failed check keeps no visit of another doctor
        End Using
    End Sub
End Class
