Imports Cylaza.Mediware.CAS.Domain

''' <summary>The checks run on a patient number (sample patients: see sample-data.sql).</summary>
<Collection("Database")>
Public Class PatientTests
    ''' <summary>
    ''' xUnit makes a new instance of the class for each fact, so these two business objects never
    ''' carry state from one test to the next. The Database collection keeps these tests from
    ''' running in parallel with the other tests that read the same rows.
    ''' </summary>
    Private ReadOnly reg As New RegistrationBLL, bill As New BillingBLL

    ''' <summary>
    ''' An admitted patient gives its current admission number and any other patient gives "N",
    ''' including a discharged one. A discharged patient's admission is still found by
    ''' BL_FindDisIpNo, while BL_FindIpNo gives an empty string for it.
    ''' </summary>
    <Fact> Public Sub AdmittedStatusGivesAdmissionNumberOrN()
        Assert.Equal("IP000001", bill.CheckPatientAdmittedStatus("MH000002"))
        Assert.Equal("N", bill.CheckPatientAdmittedStatus("MH000001"))
        Assert.Equal("N", bill.CheckPatientAdmittedStatus("MH000010")) ' discharged
        Assert.Equal("", bill.BL_FindIpNo("MH000010"))
        Assert.Equal("IP000002", bill.BL_FindDisIpNo("MH000010"))
        Assert.Equal("D", bill.CheckDischargeStatus("IP000002").Rows(0)("Ipc_Status"))
        ' The status of the current admission is DBNull, and ToString turns it into an empty
        ' string so it can be compared.
        Assert.Equal("", bill.CheckDischargeStatus("IP000001").Rows(0)("Ipc_Status").ToString())
        Dim bed As DataRow = bill.GetAdmittedPatientBedNo("IP000001").Rows(0)
        Assert.Equal({"101-A", "BD02", "Room 101"}, {bed("bdc_no"), bed("bd_code"), bed("RMC_DESC")})
        ' The room category is checked after the shift: RC02 is read from IPC_CURRCCODE, not from
        ' the category the patient was admitted under.
        Assert.Equal("RC02", bill.GetShiftedRoomCategory("IP000001", "MH01").Rows(0)("IPC_CURRCCODE"))
    End Sub

    ''' <summary>
    ''' With no admission number, the row has a null IPC_STATUS and the OP details. With admission
    ''' IP000002, insurance serial 2, scheme SC01 and room RC02 come from that admission. A staff
    ''' patient also carries its employee id and name.
    ''' </summary>
    <Fact> Public Sub PatientInfoTakesSchemeAndRoomFromTheAdmission()
        Dim op As DataRow = bill.BL_Patientinfo("MH000001", "", False, "MH01").Rows(0)
        Assert.Equal({"Mr.", "Rahul Sharma", "D001", "RC01"}, {op("SAC_ALIAS"), op("ptc_ptname"), op("MULTIDOCODE"), op("rc_code")})
        Assert.True(IsDBNull(op("IPC_STATUS")))
        Dim ip As DataRow = bill.BL_Patientinfo("MH000010", "IP000002", False, "MH01").Rows(0)
        Assert.Equal({"2", "SC01", "RC02", "D"}, {ip("ins_slno").ToString(), ip("SC_CODE"), ip("rc_code"), ip("IPC_STATUS")})
        Dim staff As DataRow = bill.BL_Patientinfo("MH000007", "", False, "MH01").Rows(0)
        Assert.Equal({"E001", "Suresh Babu"}, {staff("Ptc_Empid"), staff("Empname")})
        ' The lookup is scoped by hospital code, so asking MH02 for an MH01 patient gives an empty
        ' table.
        Assert.Equal(0, bill.BL_Patientinfo("MH000001", "", False, "MH02").Rows.Count)
    End Sub

    <Fact> Public Sub NumberCheckAndConversion()
        ' The validity check returns the text "True" or "False", not a Boolean.
        Assert.Equal("True", reg.CheckValidOpNumber("MH000001"))
        Assert.Equal("False", reg.CheckValidOpNumber("MH999999"))
        Dim conv As New PatientBLL
        ' Blanks are trimmed and the digits are padded to six behind MH, so " 7 " and "mh7" both
        ' become MH000007. A value with other characters, such as "x-12", is only upper-cased.
        Assert.Equal("MH000007", conv.PatientNumberConvert(" 7 "))
        Assert.Equal("MH000007", conv.PatientNumberConvert("mh7"))
        Assert.Equal("X-12", conv.PatientNumberConvert("x-12"))
    End Sub

    ''' <summary>
    ''' A patient who is the employee has a null Deppenduniq and carries alias, department and
    ''' designation. A dependant carries its relation. A patient with no employee link gives no
    ''' rows.
    ''' </summary>
    <Fact> Public Sub EmployeeOrDependant()
        Dim self As DataRow = reg.GetPatientEmployeeDetails("MH000007").Rows(0)
        Assert.True(IsDBNull(self("Deppenduniq")))
        Assert.Equal({"EMP-017", "Nursing", "Staff Nurse"}, {self("Emc_Alias"), self("Dpc_Desc"), self("Dsc_Desc")})
        Assert.Equal("Wife", reg.GetPatientEmployeeDetails("MH000009").Rows(0)("Rec_Desc"))
        Assert.Equal(0, reg.GetPatientEmployeeDetails("MH000001").Rows.Count)
    End Sub

    <Fact> Public Sub AgeInYearsMonthsDays()
        ' The birth date is built by stepping back 5 days, then 2 months, then 30 years, and the
        ' breakdown is expected to return those same three parts.
        Dim age As DataRow = bill.GetAgeDetails(Date.Today.AddDays(-5).AddMonths(-2).AddYears(-30)).Rows(0)
        Assert.Equal(30, age("YEARS"))
        Assert.Equal(2, age("MONTHS"))
        Assert.Equal(5, age("DAYS"))
        ' The whole ItemArray is compared, so the row holds exactly the three parts, all zero for
        ' a birth date of today.
        Assert.Equal({0, 0, 0}, bill.GetAgeDetails(Date.Today).Rows(0).ItemArray)
    End Sub

    <Fact> Public Sub AvailableDiscountAndMandatoryFields()
        ' The available discount comes back as text, "0" when the patient has none.
        Assert.Equal("250", bill.GetAvailablePatientAvailableDiscount("MH000004"))
        Assert.Equal("0", bill.GetAvailablePatientAvailableDiscount("MH000001"))
        ' The mandatory flag is "Y" for a field required on the BILLING screen and an empty string
        ' for one that is not.
        Assert.Equal("Y", reg.GetdetailsforMANDT("BMC_DOCODE", "BILLING"))
        Assert.Equal("", reg.GetdetailsforMANDT("CU_CODE", "BILLING"))
    End Sub
End Class
