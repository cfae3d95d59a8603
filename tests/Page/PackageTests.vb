Imports System.Text.RegularExpressions

''' <summary>Job 5: package PK01 loaded for MH000001 (btSearchByPack) and its doctors (btnPkDoctor).</summary>
Public Class PackageTests
    <Fact>
    Public Sub LoadsThePackageAndItsDoctors()
        Using client As New PageClient()
            client.SignIn("U001", "MH01", "OU01", "CN01")
            client.PostBack("btSearch", New Dictionary(Of String, String) From {{"txtPatientID", "MH000001"}})
            client.PostBack("btSelect")
            Dim html = client.PostBack("btSearchByPack", New Dictionary(Of String, String) From {{"txtPackage", "PK99"}, {"hidPackage", "PK99"}})
            Assert.Contains("ShowError('Warning','No such package')", html)
            Assert.Equal({"PD001", "PD001", "PD003", "PD004"}, PendingProcedureTests.Values(html, "hidProcdreCode"))
            Assert.DoesNotMatch("name=""txtPackage""[^>]*disabled", html)
            html = client.PostBack("btSearchByPack", New Dictionary(Of String, String) From {{"txtPackage", "Master Health Checkup"}, {"hidPackage", "PK01"}})
            Assert.Equal({"PD001", "PD002", "PD003"}, PendingProcedureTests.Values(html, "hidProcdreCode"))
            Assert.Equal({"250.00", "500.00", "400.00"}, PendingProcedureTests.Values(html, "lblRate"))
            Assert.Contains("id=""lblGross"">1150.00<", html)
            Assert.Matches("name=""txtPackage""[^>]*disabled", html)

            html = client.PostBack("btnPkDoctor")
            Assert.Contains("DoctorSetting();", html)
            ' Each package line offers the hospital's doctors, the bill's doctor (the visit's, D001) chosen.
            Dim lists = Regex.Matches(html, "<select name=""rptPackageDoctor\$ctl\d+\$cmbDoctor""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Assert.Equal(3, lists.Count)
            For Each list As Match In lists
                Assert.Contains("<option selected=""selected"" value=""D001"">Anil Kumar</option>", list.Value)
                Assert.Contains(">Meera Nair</option>", list.Value)
            Next
            ' A line given its own doctor shows that doctor when the dialog opens again.
            html = client.PostBack("btnPkDoctor", New Dictionary(Of String, String) From {{"RptProcedReq$ctl02$hfProcDoCode", "D002"}})
            lists = Regex.Matches(html, "<select name=""rptPackageDoctor\$ctl\d+\$cmbDoctor""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Assert.Equal({"D001", "D002", "D001"}, lists.Cast(Of Match).Select(Function(m) Regex.Match(m.Value, "selected=""selected"" value=""(\w+)""").Groups(1).Value).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub APatientsOwnPackageLoadsWithTheSearch()
        Using client As New PageClient()
            client.SignIn("U001", "MH01", "OU01", "CN01")
            Dim html = client.PostBack("btSearch", New Dictionary(Of String, String) From {{"txtPatientID", "MH000007"}})
            Assert.Equal({"PD001", "PD002", "PD003"}, PendingProcedureTests.Values(html, "hidProcdreCode"))
        End Using
    End Sub

    ''' <summary>
    ''' UpdatePanel1, read div by div as a browser reads the page, holds the fields its partial update
    ''' sends, so an update replaces them instead of adding second copies (a second hdipno, posted
    ''' as "N,", had btSearchByPack take the patient for an admitted one).
    ''' </summary>
    <Fact>
    Public Sub UpdatePanel1HoldsTheFieldsOfItsUpdate()
        Using client As New PageClient()
            Dim html = client.SignIn("U001", "MH01", "OU01", "CN01")
            Dim start = html.LastIndexOf("<", html.IndexOf("id=""UpdatePanel1"""))
            Dim depth = 0, panel = ""
            For Each tag As Match In Regex.Matches(html.Substring(start), "<(/?)div\b[^>]*>")
                depth += If(tag.Groups(1).Value = "", 1, -1)
                If depth = 0 Then panel = html.Substring(start, tag.Index + tag.Length) : Exit For
            Next
            Dim delta = client.AsyncPostBack("UpdatePanel1", "")
            Dim at = delta.IndexOf("|updatePanel|UpdatePanel1|")
            Dim update = delta.Substring(at + 26, CInt(delta.Substring(0, at).Split("|"c).Last()))
            Assert.Equal(Names(update), Names(panel))
        End Using
    End Sub

    Private Shared Function Names(html As String) As String()
        Return Regex.Matches(html, "<(?:input|select|textarea)\b[^>]*\bname=""([^""]*)""").Cast(Of Match).Select(Function(m) m.Groups(1).Value).Distinct().OrderBy(Function(n) n).ToArray()
    End Function
End Class
