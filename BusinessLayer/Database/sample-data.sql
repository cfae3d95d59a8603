-- Sample data. Dates are relative to the day the database is made.
-- Patients (hospital MH01):
--   MH000001 plain outpatient, visit today with D001, pending lab/radiology/dressing request, one saved cash bill
--   MH000002 admitted (IP000001, bed 101-A, Deluxe room), pending ward request
--   MH000003 insured outpatient (insurance 1, scheme SC01, customer CU02), visit today; insurance 3 (SC02, CU04) too;
--            a saved credit bill (3) of the last financial year
--   MH000004 pharmacy due of 1500, a saved card bill (2) of the last financial year, a held bill (2)
--   MH000005 blocked (billing stopped)
--   MH000006 expired
--   MH000007 employee E001 (staff credit), on package PK01
--   MH000008, MH000009 linked to each other; MH000009 is the wife of employee E001; MH000008 is billed
--            complimentary and has a pending blood count of 1.5 units (request 85)
--   MH000010 discharged (IP000002, insured with insurance 2)
--   MH000011 outpatient for the bill save tests: visit today, pending request 61 (blood count, chest X-ray),
--            a blood count billed two days ago at counter CN02 (bill 61)
--   MH000012 outpatient for the pending list tests: pending requests 71 (blood count, lipid profile) and 72 (chest X-ray)
--            and a saved bill (71) of the last financial year, for the bill search test
-- Users: U001 (all rights, authority DA01), U002 (no edit/cancel rights, authority DA02).
INSERT INTO MH_HOSPITAL VALUES ('MH01', 'Sample General Hospital', 2, 'Y', 'N',
  'Y', 'Y', 'Y', 'Y', 'Y', 'Y', 'Y', 'N', 'N', 'Y', 'N', 'Y', 'Y', 'N', 'Y', 'MH', 6, 'PT01');
INSERT INTO OU_OUTLET VALUES ('OU01', 'Main Laboratory', 'MH01'), ('OU02', 'Radiology', 'MH01');
INSERT INTO CN_COUNTER VALUES ('CN01', 'Lab Counter 1', 'OU01'), ('CN02', 'Radiology Counter', 'OU02');
INSERT INTO NS_STATION VALUES ('NS01', 'Ward 3 Nursing Station', 'OU01', 'CN01', 'Y');
INSERT INTO DA_AUTHORITY VALUES ('DA01', 'Medical Director', 100), ('DA02', 'Billing Supervisor', 10);
INSERT INTO DC_DISCCATEGORY VALUES ('DC01', 'Scheme Discount'), ('DC02', 'Staff Discount');
INSERT INTO US_USER VALUES ('U001', 'cashier', 'cashier', 'MH01', 'Y', 'Y', 'Y', 'DA01'),
  ('U002', 'clerk', 'clerk', 'MH01', 'N', 'N', 'N', 'DA02');
INSERT INTO OP_PARAM VALUES ('MH01', 'Y', 'C', 'Y', 'CU01');
INSERT INTO MANDATORY VALUES ('BILLING', 'BMC_DOCODE', 'Y'), ('BILLING', 'RH_CODE', 'N');

INSERT INTO SP_SPECIALITY VALUES ('SP01', 'General Medicine', 'GM'), ('SP02', 'Radiology', 'RAD'), ('SP03', 'Emergency', 'EM');
INSERT INTO DO_DOCTOR VALUES ('D001', 'Anil Kumar', 'Anil', 'SP01', 'MH01', 'N', 'U001'),
  ('D002', 'Meera Nair', 'Meera', 'SP02', 'MH01', 'N', NULL),
  ('D003', 'Joseph Mathew', 'Joseph', 'SP03', 'MH01', 'Y', NULL),
  ('D004', 'Ravi Menon', 'Ravi', 'SP01', 'MH01', 'N', NULL);
INSERT INTO RH_REFHOSPITAL VALUES ('RH01', 'Lakeside Clinic');
INSERT INTO CU_CUSTOMER VALUES ('CU01', 'Staff Credit', 'MH01', 'N', NULL, NULL, 20000, 'N'),
  ('CU02', 'Star Health Insurance', 'MH01', 'Y', 'SC01', 'RH01', 100000, 'N'),
  ('CU03', 'City Corporate Ltd', 'MH01', 'N', NULL, NULL, 5000, 'Y');
INSERT INTO CM_COMPLITYPE VALUES ('CM01', 'Management'), ('CM02', 'Staff Family');
INSERT INTO PT_TYPE VALUES ('PT01', 'General'), ('PT02', 'Staff'), ('PT03', 'Insurance');
INSERT INTO SA_SALUTATION VALUES ('SA01', 'Mr.'), ('SA02', 'Mrs.'), ('SA03', 'Ms.'), ('SA04', 'Baby');

INSERT INTO LB_LAB VALUES ('LB01', 'Haematology'), ('LB02', 'Biochemistry'), ('LB03', 'Imaging');
INSERT INTO PC_CATEGORY VALUES ('PC01', 'Laboratory', 'L'), ('PC02', 'Radiology', 'R'), ('PC03', 'General', 'G');
INSERT INTO TX_TAX VALUES ('TX01', 'GST 18%', 18, 9, 1), ('TX02', 'GST 5%', 5, 2.5, 0.5);
INSERT INTO PD_PROCEDURE VALUES
  ('PD001', 'Complete Blood Count', 'MH01', 'PC01', 'CBC', 'LB01', NULL, 300, 'N', 'N', 'N', 0, 0, 7, 1),
  ('PD002', 'Lipid Profile', 'MH01', 'PC01', 'LIPID', 'LB02', NULL, 650, 'N', 'N', 'N', 0, 0, 30, 1),
  ('PD003', 'Chest X-Ray', 'MH01', 'PC02', 'CXR', 'LB03', NULL, 500, 'N', 'N', 'N', 0, 0, 0, 0),
  ('PD004', 'Wound Dressing', 'MH01', 'PC03', 'DRS', NULL, NULL, 200, 'Y', 'N', 'Y', 100, 500, 0, 0),
  ('PD005', 'Cosmetic Laser Session', 'MH01', 'PC03', 'LSR', NULL, 'TX01', 2000, 'N', 'N', 'N', 0, 0, 0, 0),
  ('PD006', 'Physiotherapy Session', 'MH01', 'PC03', 'PHY', NULL, 'TX02', 400, 'N', 'Y', 'N', 0, 0, 0, 0);
INSERT INTO RC_ROOMCAT VALUES ('RC01', 'General Ward'), ('RC02', 'Deluxe');
INSERT INTO RM_ROOM VALUES ('RM01', 'Ward 3', 'RC01'), ('RM02', 'Room 101', 'RC02');
INSERT INTO BD_BED VALUES ('BD01', '3-01', 'RM01'), ('BD02', '101-A', 'RM02');
INSERT INTO PD_RATE VALUES ('PD001', 'RC01', 350, 0), ('PD001', 'RC02', 450, 50), ('PD003', 'RC01', 600, 0),
  ('PD003', 'RC02', 800, 0), ('PD004', 'RC01', 250, 0), ('PD005', 'RC02', 2500, 0);
INSERT INTO PK_PACKAGE VALUES ('PK01', 'Master Health Checkup', 'MH01', 1150);
INSERT INTO PK_DETAIL VALUES ('PK01', 'PD001', 1, 250, NULL), ('PK01', 'PD002', 1, 500, NULL), ('PK01', 'PD003', 1, 400, NULL);

INSERT INTO SC_SCHEME VALUES ('SC01', 'Corporate Health Scheme', 'MH01', 'CU02');
INSERT INTO SC_PROCEDURE VALUES
  ('SC01', 'PD001', 'Y', 'CBC (scheme)', 280, 330, 10, 20, 'N', 'DA01', 'DC01'),
  ('SC01', 'PD002', 'Y', 'Lipid Profile (scheme)', 600, 620, 5, 10, 'Y', 'DA01', 'DC01'),
  ('SC01', 'PD003', 'N', NULL, 500, 800, 0, 0, 'N', NULL, NULL);
INSERT INTO INS_INSURANCE VALUES
  (1, 'MH000003', NULL, 'MH01', 'CU02', 'SC01', 'POL-1001', date('now', 'localtime', '-1 year'),
   date('now', 'localtime', '+1 year'), 'Y', 'Y', 10, 5, 'N', 2, 100, 'APR-1001'),
  (2, 'MH000010', NULL, 'MH01', 'CU02', 'SC01', 'POL-1002', date('now', 'localtime', '-1 year'),
   date('now', 'localtime', '+1 year'), 'Y', 'Y', 10, 5, 'G', 0, 0, NULL);
INSERT INTO INS_CATCOPAY VALUES (1, 'PC01', 15, 10, 'N'), (1, 'PC02', 20, 15, 'Y');
-- MH000003's second insurance (3, not primary): scheme SC02, which covers only the blood count,
-- credited to a TPA with a small credit limit.
INSERT INTO CU_CUSTOMER VALUES ('CU04', 'Sample TPA Services', 'MH01', 'Y', 'SC02', NULL, 200, 'N');
INSERT INTO SC_SCHEME VALUES ('SC02', 'Basic Cover Scheme', 'MH01', 'CU04');
INSERT INTO SC_PROCEDURE VALUES ('SC02', 'PD001', 'Y', 'CBC (basic cover)', 290, 340, 0, 0, 'N', NULL, NULL);
INSERT INTO INS_INSURANCE VALUES
  (3, 'MH000003', NULL, 'MH01', 'CU04', 'SC02', 'POL-1003', date('now', 'localtime', '-1 month'),
   date('now', 'localtime', '+1 year'), 'N', 'Y', 25, 20, 'N', 0, 0, NULL);

INSERT INTO CO_COMPANY VALUES ('CO01', 'Sample General Hospital');
INSERT INTO DP_DEPT VALUES ('DP01', 'Nursing');
INSERT INTO DS_DESIG VALUES ('DS01', 'Staff Nurse');
INSERT INTO RE_RELATION VALUES ('RE01', 'Wife');
INSERT INTO EM_EMPLOYEE VALUES ('E001', 'EMP-017', 'Suresh Babu', '1985-06-20', '2015-04-01', 'CO01', 'DP01', 'DS01');
INSERT INTO EM_DEPENDENT VALUES (1, 'E001', 'MH000009', 'RE01');

INSERT INTO PT_PATIENT (PT_NO, MH_CODE, SA_CODE, PTC_PTNAME, PTC_LOADD1, PTC_LOADD2, PTC_LOADD3, PTC_LOADD4,
  PTC_MOBILE, PTC_SEX, PTC_EMAIL, PTD_DOB, PTN_YEARAGE, PTN_MONTHAGE, PTN_DAYAGE, PTC_NATIONALITY, PT_CODE,
  PTC_INHOUSE, PTC_TYPE, PTC_MLC, CU_CODE, RC_CODE, PTC_EMPID, PTD_DEATHDATE, PTN_AVAILDISCOUNT, PTC_LINKPTNO) VALUES
  ('MH000001', 'MH01', 'SA01', 'Rahul Sharma', '12 MG Road', 'Kochi', 'Flat 4', 'Kakkanad', '9800000001', 'M', 'rahul@example.com', '1990-03-15', 36, 0, 0, 'Indian', 'PT01', 'N', 'C', 'N', NULL, 'RC01', NULL, NULL, NULL, NULL),
  ('MH000002', 'MH01', 'SA02', 'Lakshmi Iyer', '5 Temple Street', 'Thrissur', NULL, NULL, '9800000002', 'F', NULL, '1962-11-02', 64, 1, 13, 'Indian', 'PT01', 'N', 'C', 'N', NULL, 'RC01', NULL, NULL, NULL, NULL),
  ('MH000003', 'MH01', 'SA01', 'Arjun Das', '8 Park Lane', 'Kochi', NULL, NULL, '9800000003', 'M', NULL, '1979-01-30', 47, 10, 15, 'Indian', 'PT03', 'N', 'R', 'N', 'CU02', 'RC01', NULL, NULL, NULL, NULL),
  ('MH000004', 'MH01', 'SA03', 'Fathima Rasheed', '22 Beach Road', 'Alappuzha', NULL, NULL, '9800000004', 'F', NULL, '1995-07-09', 31, 5, 6, 'Indian', 'PT01', 'N', 'C', 'N', NULL, 'RC01', NULL, NULL, 250, NULL),
  ('MH000005', 'MH01', 'SA01', 'Vinod Pillai', '3 Hill View', 'Kottayam', NULL, NULL, '9800000005', 'M', NULL, '1970-02-11', 56, 10, 4, 'Indian', 'PT01', 'N', 'C', 'N', NULL, 'RC01', NULL, NULL, NULL, NULL),
  ('MH000006', 'MH01', 'SA01', 'George Thomas', '9 Church Road', 'Kollam', NULL, NULL, '9800000006', 'M', NULL, '1940-08-01', 86, 4, 14, 'Indian', 'PT01', 'N', 'C', 'Y', NULL, 'RC01', NULL, date('now', 'localtime', '-10 days'), NULL, NULL),
  ('MH000007', 'MH01', 'SA01', 'Suresh Babu', 'Staff Quarters 2', 'Kochi', NULL, NULL, '9800000007', 'M', NULL, '1985-06-20', 41, 5, 25, 'Indian', 'PT02', 'Y', 'C', 'N', NULL, 'RC01', 'E001', NULL, NULL, NULL),
  ('MH000008', 'MH01', 'SA04', 'Baby of Anitha', 'Staff Quarters 2', 'Kochi', NULL, NULL, '9800000008', 'F', NULL, date('now', 'localtime', '-40 days'), NULL, NULL, NULL, 'Indian', 'PT01', 'N', 'M', 'N', NULL, 'RC01', NULL, NULL, NULL, 'L0001'),
  ('MH000009', 'MH01', 'SA02', 'Anitha Suresh', 'Staff Quarters 2', 'Kochi', NULL, NULL, '9800000009', 'F', NULL, NULL, 33, 2, 0, 'Indian', 'PT02', 'N', 'C', 'N', NULL, 'RC01', NULL, NULL, NULL, 'L0001'),
  ('MH000010', 'MH01', 'SA01', 'Mohan Varghese', '14 Lake Road', 'Kochi', NULL, NULL, '9800000010', 'M', NULL, '1958-12-01', 68, 0, 14, 'Indian', 'PT03', 'N', 'R', 'N', 'CU02', 'RC02', NULL, NULL, NULL, NULL);
INSERT INTO PT_BLOCK VALUES ('MH000005', 'Outstanding dues with accounts', 'Y', 'Y');
INSERT INTO PH_BILL VALUES (1, 'MH000004', 'MH01', date('now', 'localtime', '-3 days'), 1500, 0),
  (2, 'MH000001', 'MH01', date('now', 'localtime', '-5 days'), 400, 400);

INSERT INTO VS_VISIT VALUES
  (1, 'MH000001', 'MH01', 'D001', date('now', 'localtime'), 'N', 'N', 'N', 'N', 'D004', 'RH01', NULL, 'Y'),
  (2, 'MH000003', 'MH01', 'D001', date('now', 'localtime'), 'N', 'N', 'N', 'N', NULL, NULL, 1, 'N');
INSERT INTO IP_ADMISSION VALUES
  ('IP000001', 'MH000002', 'MH01', date('now', 'localtime', '-2 days'), NULL, NULL, 'D001', 'BD02', 'RC01', 'RC02', NULL, NULL, 'Y', 2000, 'N'),
  ('IP000002', 'MH000010', 'MH01', date('now', 'localtime', '-9 days'), date('now', 'localtime', '-1 days'), 'D', 'D001', 'BD01', 'RC02', NULL, 2, 'SC01', 'N', 0, 'N');

INSERT INTO PR_REQUEST VALUES
  (1, 'MH000001', 'MH01', NULL, 1, 'D001', datetime('now', 'localtime'), NULL, 'D004', 'RH01', 'Fasting sample', NULL, 'L', NULL, 'P', 'N'),
  (2, 'MH000002', 'MH01', 'IP000001', NULL, 'D001', datetime('now', 'localtime'), NULL, NULL, NULL, NULL, NULL, 'N', datetime('now', 'localtime'), 'P', 'H'),
  (3, 'MH000003', 'MH01', NULL, 2, 'D001', datetime('now', 'localtime'), NULL, NULL, NULL, NULL, 'APR-1001', 'L', NULL, 'P', 'N'),
  (4, 'MH000007', 'MH01', NULL, NULL, 'D001', datetime('now', 'localtime'), 'PK01', NULL, NULL, NULL, NULL, 'L', NULL, 'P', 'N');
INSERT INTO PR_DETAIL VALUES
  (1, 1, 'PD001', 2, 0, 0, NULL, 'PP01', 'N', 'P'), (1, 2, 'PD003', 1, 0, 0, NULL, NULL, 'N', 'P'),
  (1, 3, 'PD004', 1, 0, 0, NULL, NULL, 'N', 'P'),
  (2, 1, 'PD001', 1, 0, 0, NULL, NULL, 'N', 'P'), (2, 2, 'PD005', 1, 0, 0, NULL, NULL, 'N', 'P'),
  (3, 1, 'PD001', 1, 0, 0, NULL, NULL, 'N', 'P'), (3, 2, 'PD002', 1, 0, 0, NULL, NULL, 'N', 'P'),
  (4, 1, 'PD001', 1, 0, 0, NULL, NULL, 'N', 'P'), (4, 2, 'PD002', 1, 0, 0, NULL, NULL, 'N', 'P'),
  (4, 3, 'PD003', 1, 0, 0, NULL, NULL, 'N', 'P');

-- One saved cash bill of MH000001 from yesterday: Complete Blood Count and Physiotherapy Session.
INSERT INTO BL_BILLMAST (BMC_SLNO, BM_NO, BMD_DATE, MH_CODE, OU_CODE, CN_CODE, US_CODE, PT_NO, IP_NO, VSC_SLNO,
  BMC_IPOP, BMC_CACR, DO_CODE, BMC_DOCODE, RH_CODE, SA_CODE, BMC_NAME, BMC_LOADD1, BMC_LOADD2, BMC_MOBILENO,
  BMC_EMAIL, BMC_NATIONALITY, BMC_PTCODE, BMC_SEX, BMN_YEARAGE, BMN_MONTHAGE, BMN_DAYAGE, RC_CODE,
  BMN_GROAMT, BMN_DISAMT, BMN_NETAMT, BMN_TOTTAX, BMN_TOTCESS, RPN_PTPAYABLE, BMN_NONINSURED, BMN_CASH,
  BMN_CARD, BMN_CHEQUE, BMN_CREDIT, BMN_CRRECVD, BMN_ADVAMOUNT, BMN_BALANCECASHRETURN, BMN_REFUND,
  BMC_TAXONNET, BMC_COPERBASEDON, BMC_REMARKS, BMC_STAFFCREDIT)
VALUES (1, 'LB/000001', datetime('now', 'localtime', '-1 day'), 'MH01', 'OU01', 'CN01', 'U001', 'MH000001', NULL, 1,
  'O', 'C', 'D001', 'D004', 'RH01', 'SA01', 'Rahul Sharma', '12 MG Road', 'Kochi', '9800000001',
  'rahul@example.com', 'Indian', 'PT01', 'M', 36, 0, 0, 'RC01',
  700, 0, 700, 20, 2, 722, 700, 722, 0, 0, 0, 0, 0, 0, 0, 'N', 'N', NULL, 'N');
INSERT INTO BL_BILLDETL (BMC_SLNO, BMC_CNT, PR_SLNO, PD_CODE, LB_CODE, BDN_UNITS, BDN_RATE, BDN_DISCPER,
  BDN_DISCAMT, BDN_NETAMT, BDN_DEDPER, BDN_DEDUCT, BDN_COPAYPER, BDN_COPAYAMT, BDC_INSURED, BMC_DO_CODE,
  BMC_SCOLL, TX_CODE, BDN_TAXSALEPER, BDN_TAXAMT, Bdn_Taxsplitper, Bdn_Tottaxch, Bdn_Tottaxcr,
  Bdn_Taxsplit1ch, Bdn_Taxsplit1cr, Bdn_Taxsplit2ch, Bdn_Taxsplit2cr, Bdn_Cessper, Bdn_Totcess,
  Bdn_Totcessch, Bdn_Totcesscr)
VALUES (1, '001', NULL, 'PD001', 'LB01', 1, 300, 0, 0, 300, 0, 0, 0, 0, 'N', 'D001', 'N', NULL, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0),
  (1, '002', NULL, 'PD006', NULL, 1, 400, 0, 0, 400, 0, 0, 0, 0, 'N', 'D001', 'N', 'TX02', 5, 20, 2.5, 20, 0, 10, 0, 10, 0, 0.5, 2, 2, 0);
INSERT INTO BL_HOLD VALUES (1, 'MH000001', 'MH01', 'OU01', 'CN01', 'U001', datetime('now', 'localtime'), 'C', 'D001', NULL, NULL, NULL, NULL, 300, 'Waiting for sample');
INSERT INTO BL_HOLDDETL (HOLD_SLNO, HDN_ITEMSLNO, PD_CODE, LB_CODE, BDN_UNITS, BDN_RATE, BDN_DISCPER, BDN_DISCAMT, BDN_NETAMT, BDC_INSURED, BMC_DO_CODE)
VALUES (1, 1, 'PD001', 'LB01', 1, 300, 0, 0, 300, 'N', 'D001');
-- A saved card bill of MH000004 from the last financial year (beyond the 7 back days a bill may still
-- be changed), one line of package PK01; and a held bill of MH000004 with no lines.
INSERT INTO BL_BILLMAST (BMC_SLNO, BM_NO, BMD_DATE, MH_CODE, OU_CODE, CN_CODE, US_CODE, PT_NO, BMC_IPOP, BMC_CACR,
  DO_CODE, SA_CODE, BMC_NAME, BMC_SEX, BMN_YEARAGE, BMC_PTCODE, BMN_GROAMT, BMN_DISAMT, BMN_NETAMT, BMN_TOTTAX,
  BMN_TOTCESS, RPN_PTPAYABLE, BMN_NONINSURED, BMN_CASH, BMN_CARD, BMC_TAXONNET, BMC_CARDNO, BMC_BANKNAME)
VALUES (2, 'LB/000001', datetime('now', 'localtime', '-400 days'), 'MH01', 'OU01', 'CN01', 'U001', 'MH000004', 'O', 'C',
  'D001', 'SA03', 'Fathima Rasheed', 'F', 30, 'PT01', 250, 0, 250, 0, 0, 250, 250, 0, 250, 'N', '4111', 'State Bank');
INSERT INTO BL_BILLDETL (BMC_SLNO, BMC_CNT, PD_CODE, LB_CODE, BDN_UNITS, BDN_RATE, BDN_NETAMT, BDC_INSURED, PK_CODE, BMC_DO_CODE, BMC_SCOLL)
VALUES (2, '001', 'PD001', 'LB01', 1, 250, 250, 'N', 'PK01', 'D001', 'N');
INSERT INTO BL_HOLD (HOLD_SLNO, PT_NO, MH_CODE, OU_CODE, CN_CODE, US_CODE, HDD_DATE, BMC_CACR, DO_CODE, HDN_NETAMT, HDC_REMARKS)
VALUES (2, 'MH000004', 'MH01', 'OU01', 'CN01', 'U001', datetime('now', 'localtime'), 'C', 'D001', 0, 'Awaiting payment');

INSERT INTO MH_BILLPARAM VALUES ('MH01', 'Y', 'Y', 'N', 'Y', 'N', 'Y', 7, '../PatientPhotos/');
-- A saved credit bill of MH000003 from the last financial year under insurance 1 (scheme SC01): a chest
-- X-ray, whose category is excluded from the credit limit, and a wound dressing, whose category has no
-- co-payment entry.
INSERT INTO BL_BILLMAST (BMC_SLNO, BM_NO, BMD_DATE, MH_CODE, OU_CODE, CN_CODE, US_CODE, PT_NO, BMC_IPOP, BMC_CACR, DO_CODE,
  CU_CODE, SC_CODE, INS_SLNO, BMC_NAME, BMN_GROAMT, BMN_DISAMT, BMN_NETAMT, RPN_PTPAYABLE, BMN_CREDIT) VALUES
  (3, 'LB/000003', datetime('now', 'localtime', '-400 days'), 'MH01', 'OU01', 'CN01', 'U001', 'MH000003', 'O', 'R', 'D001',
   'CU02', 'SC01', 1, 'Arjun Das', 700, 0, 700, 0, 700);
INSERT INTO BL_BILLDETL (BMC_SLNO, BMC_CNT, PD_CODE, LB_CODE, BDN_UNITS, BDN_RATE, BDN_NETAMT, BDC_INSURED, BMC_DO_CODE, BMC_SCOLL)
  VALUES (3, '001', 'PD003', 'LB03', 1, 500, 500, 'Y', 'D001', 'N'), (3, '002', 'PD004', NULL, 1, 200, 200, 'Y', 'D001', 'N');
-- MH000007 is on package PK01; MH000008 has a pending blood count of one and a half units (request 85).
UPDATE PT_PATIENT SET PK_CODE = 'PK01' WHERE PT_NO = 'MH000007';
INSERT INTO PR_REQUEST (PR_SLNO, PT_NO, MH_CODE, DO_CODE, PRD_DATE, PRC_STATUS, PRC_PRIORITY)
  VALUES (85, 'MH000008', 'MH01', 'D001', datetime('now', 'localtime'), 'P', 'N');
INSERT INTO PR_DETAIL (PR_SLNO, PRN_ITEMSLNO, PD_CODE, PRN_QTY, PRN_DOCREQRATE, PRN_DOAPPROVEDQTY, PAC_REJECT, PRC_STATUS)
  VALUES (85, 1, 'PD001', 1.5, 0, 0, 'N', 'P');
-- MH000001 has 800 of a 1000 advance left; MH000002 a 5000 advance for the admission.
INSERT INTO AR_ADVANCE VALUES
  (1, 'AR/000001', 'MH000001', 'MH01', datetime('now', 'localtime', '-3 days'), 'Advance for tests', 1000, 200, 'N'),
  (2, 'AR/000002', 'MH000002', 'MH01', datetime('now', 'localtime', '-2 days'), 'Admission advance', 5000, 0, 'N');

-- MH000011, the patient the bill save page tests bill, hold and cancel (see the list at the top).
INSERT INTO PT_PATIENT (PT_NO, MH_CODE, SA_CODE, PTC_PTNAME, PTC_LOADD1, PTC_LOADD2, PTC_MOBILE, PTC_SEX, PTD_DOB,
  PTN_YEARAGE, PTN_MONTHAGE, PTN_DAYAGE, PTC_NATIONALITY, PT_CODE, PTC_INHOUSE, PTC_TYPE, PTC_MLC, RC_CODE) VALUES
  ('MH000011', 'MH01', 'SA03', 'Priya Menon', '7 Canal Road', 'Kochi', '9800000011', 'F', '1988-05-04', 38, 7, 11, 'Indian', 'PT01', 'N', 'C', 'N', 'RC01');
INSERT INTO VS_VISIT (VSC_SLNO, PT_NO, MH_CODE, DO_CODE, VSD_DATE, VSC_BILLED, OPC_VISITCOMPLETION, VSC_REOPENED, VSC_CANCEL,
  VSC_REFREQDOCODE, VSC_REFREQHOCODE, VSC_TAXREQD) VALUES (61, 'MH000011', 'MH01', 'D001', date('now', 'localtime'), 'N', 'N', 'N', 'N', 'D004', 'RH01', 'Y');
INSERT INTO PR_REQUEST (PR_SLNO, PT_NO, MH_CODE, VSC_SLNO, DO_CODE, PRD_DATE, REFDO_CODE, RH_CODE, PRC_STATUS, PRC_PRIORITY)
  VALUES (61, 'MH000011', 'MH01', 61, 'D001', datetime('now', 'localtime'), 'D004', 'RH01', 'P', 'N');
INSERT INTO PR_DETAIL (PR_SLNO, PRN_ITEMSLNO, PD_CODE, PRN_QTY, PRN_DOCREQRATE, PRN_DOAPPROVEDQTY, PAC_REJECT, PRC_STATUS)
  VALUES (61, 1, 'PD001', 1, 0, 0, 'N', 'P'), (61, 2, 'PD003', 1, 0, 0, 'N', 'P');
INSERT INTO BL_BILLMAST (BMC_SLNO, BM_NO, BMD_DATE, MH_CODE, OU_CODE, CN_CODE, US_CODE, PT_NO, BMC_IPOP, BMC_CACR, DO_CODE,
  BMC_NAME, BMN_GROAMT, BMN_DISAMT, BMN_NETAMT, RPN_PTPAYABLE, BMN_CASH) VALUES
  (61, 'LB/000001', datetime('now', 'localtime', '-2 days'), 'MH01', 'OU02', 'CN02', 'U001', 'MH000011', 'O', 'C', 'D001', 'Priya Menon', 300, 0, 300, 300, 300);
INSERT INTO BL_BILLDETL (BMC_SLNO, BMC_CNT, PD_CODE, LB_CODE, BDN_UNITS, BDN_RATE, BDN_NETAMT, BDC_INSURED, BMC_DO_CODE, BMC_SCOLL)
  VALUES (61, '001', 'PD001', 'LB01', 1, 300, 300, 'N', 'D001', 'N');

-- MH000012, the patient whose pending list the pending list page tests change (see the list at the top).
INSERT INTO PT_PATIENT (PT_NO, MH_CODE, SA_CODE, PTC_PTNAME, PTC_SEX, PTN_YEARAGE, PTC_NATIONALITY, PT_CODE, PTC_INHOUSE, PTC_TYPE, PTC_MLC, RC_CODE)
  VALUES ('MH000012', 'MH01', 'SA01', 'Kiran Joseph', 'M', 29, 'Indian', 'PT01', 'N', 'C', 'N', 'RC01');
INSERT INTO PR_REQUEST (PR_SLNO, PT_NO, MH_CODE, DO_CODE, PRD_DATE, PRC_STATUS, PRC_PRIORITY) VALUES
  (71, 'MH000012', 'MH01', 'D001', datetime('now', 'localtime'), 'P', 'N'), (72, 'MH000012', 'MH01', 'D002', datetime('now', 'localtime'), 'P', 'N');
INSERT INTO PR_DETAIL (PR_SLNO, PRN_ITEMSLNO, PD_CODE, PRN_QTY, PRN_DOCREQRATE, PRN_DOAPPROVEDQTY, PAC_REJECT, PRC_STATUS)
  VALUES (71, 1, 'PD001', 1, 0, 0, 'N', 'P'), (71, 2, 'PD002', 1, 0, 0, 'N', 'P'), (72, 1, 'PD003', 1, 0, 0, 'N', 'P');
INSERT INTO BL_BILLMAST (BMC_SLNO, BM_NO, BMD_DATE, MH_CODE, OU_CODE, CN_CODE, US_CODE, PT_NO, BMC_IPOP, BMC_CACR, DO_CODE,
  BMC_NAME, BMN_GROAMT, BMN_DISAMT, BMN_NETAMT, RPN_PTPAYABLE, BMN_CASH) VALUES
  (71, 'LB/000071', datetime('now', 'localtime', '-400 days'), 'MH01', 'OU02', 'CN02', 'U001', 'MH000012', 'O', 'C', 'D001', 'Kiran Joseph', 650, 0, 650, 650, 650);
INSERT INTO BL_BILLDETL (BMC_SLNO, BMC_CNT, PD_CODE, LB_CODE, BDN_UNITS, BDN_RATE, BDN_NETAMT, BDC_INSURED, BMC_DO_CODE, BMC_SCOLL)
  VALUES (71, '001', 'PD002', 'LB02', 1, 650, 650, 'N', 'D001', 'N');
