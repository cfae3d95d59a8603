Imports Cylaza.Mediware.CAS.Domain

''' <summary>Visit lookups behind the OP visit check and the referral fields.</summary>
<Collection("Database")>
Public Class VisitTests
    Private ReadOnly bill As New BillingBLL

    ''' <summary>
    ''' Visits are counted per day, so yesterday gives zero.
    ''' </summary>
    <Fact> Public Sub VisitsOfTheDayByDoctorAndBilledFlag()
        Assert.Equal(1, bill.GetPatientVisitCount("MH000001", Date.Today, "MH01"))
        Assert.Equal(0, bill.GetPatientVisitCount("MH000001", Date.Today.AddDays(-1), "MH01"))
        ' An empty doctor code matches any doctor. A doctor filter other than D001, or the billed
        ' flag "Y" (today's visit is not yet billed), finds nothing.
        Assert.Equal("1", bill.GetPatientVisitDetails("MH000001", Date.Today, "MH01", "", "N").Rows(0)("Vsc_Slno").ToString())
        Assert.Equal(1, bill.GetPatientVisitDetails("MH000001", Date.Today, "MH01", "D001", "N").Rows.Count)
        Assert.Equal(0, bill.GetPatientVisitDetails("MH000001", Date.Today, "MH01", "D002", "N").Rows.Count)
        Assert.Equal(0, bill.GetPatientVisitDetails("MH000001", Date.Today, "MH01", "D001", "Y").Rows.Count)
    End Sub

    <Fact> Public Sub VisitInsuranceAndReferral()
        ' Visit 2 of MH000003 carries insurance 1 under SC01. Visit 1 of MH000001 has no
        ' insurance.
        Dim ins As DataRow = bill.GetRPInsslno(Date.Today, "MH000003", "MH01", "2", "").Rows(0)
        Assert.Equal({"1", "SC01", "Corporate Health Scheme"}, {ins("INS_SLNO").ToString(), ins("SC_CODE"), ins("SCC_DESC")})
        Assert.Equal(0, bill.GetRPInsslno(Date.Today, "MH000001", "MH01", "1", "").Rows.Count)
        ' The referral is found by visit number. With no visit number, it is found through the
        ' visit's doctor, so D002 finds no referral.
        Dim byVisit As DataRow = bill.GetRefhospitaldoctor("1", "MH01", "MH000001", "").Rows(0)
        Assert.Equal({"Ravi Menon", "D004", "Lakeside Clinic", "RH01"}, {byVisit("DOC_NAME"), byVisit("VSC_REFREQDOCODE"), byVisit("RHC_DESC"), byVisit("VSC_REFREQHOCODE")})
        Assert.Equal("D004", bill.GetRefhospitaldoctor("", "MH01", "MH000001", "D001").Rows(0)("VSC_REFREQDOCODE"))
        Assert.Equal(0, bill.GetRefhospitaldoctor("", "MH01", "MH000001", "D002").Rows.Count)
    End Sub
End Class
