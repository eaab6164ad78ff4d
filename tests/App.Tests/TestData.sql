-- The tests' own hospital data: one TPA (T1) serving two insurance companies (I1, I2), networks,
-- three patients and one audited, unclaimed credit bill of each module in November 2026.
Truncate Hospital, Tpamaster, Insurancemaster, Tpadetl, Policymaster, Pattype, Patient, Patinsurance, Doctor, Visit,
    Ipadmiss, Disbillmast, Opbillmast, Billmast, Billdetl, Refundmast, Conversiondetl, Icdmaster, Patdiagnosis,
    Excludeicd, Vitals, Attachment, Ins_Submission, Ins_Subnetwork, Ins_Claimstatus, Transblocklog, Ceed_Submission, Ceed_Subnetwork,
    Cptmaster, Menumaster Restart Identity;
Update Eclaimsettings Set Paramvalue = Null;

Insert Into Hospital Values ('H1', 'Test Hospital', 'Main Road', '0400', 'MF1000', 'PF1000', 'CONS', Null);
Insert Into Tpamaster Values ('T1', 'Care Tpa', 'TPA001');
Insert Into Insurancemaster Values ('I1', 'Alpha Insurance', 'INS001', 'INS001', Null), ('I2', 'Beta Insurance', 'INS002', Null, Null);
Insert Into Tpadetl Values ('T1', 'I1'), ('T1', 'I2');
Insert Into Policymaster Values ('P1', 'Gold', 'I1', 'T1', 'H1', 'Y', 'INS001'), ('P2', 'Silver', 'I2', 'T1', 'H1', 'Y', 'INS002'),
    ('P3', 'Direct', 'I2', Null, 'H1', 'Y', 'INS002');
Insert Into Pattype Values ('GEN', 'general'), ('VI', 'vi');
Insert Into Patient Values ('PT001', 'john smith', 'GEN', '784-1', 'Male', '1980-01-01', '0501', 'john@example.com'),
    ('PT002', 'mary jones', 'VI', '784-2', 'Female', '1990-01-01', '0502', Null),
    ('PT003', 'ali khan', 'GEN', '784-3', 'Male', '1970-01-01', '0503', Null);
Insert Into Patinsurance Values ('INS1', 'PT001', 'T1', 'I1', 'P1', 'POL1', 'MEM1', 'SC1'),
    ('INS2', 'PT002', 'T1', 'I2', 'P2', 'POL2', Null, 'SC1'),
    ('INS3', 'PT003', Null, 'I2', 'P3', 'POL3', 'MEM3', 'SC1');
Insert Into Doctor Values ('D1', 'dr house', 'GD123', '99213', 'General Practice'), ('D2', 'dr nolicence', Null, Null, 'Surgery');
Insert Into Visit Values ('VS0000001', 'V1', '2026-11-10 09:00', 'PT002', 'D1'), ('VS0000002', 'V2', '2026-11-11 09:00', 'PT003', 'D1');
Insert Into Icdmaster Values ('A00', 'Cholera'), ('J00', 'Acute nasopharyngitis'), ('R51', 'Headache');
Insert Into Cptmaster Values ('10060', 'Drainage of abscess'), ('99213', 'Office visit');

-- IPC: admission of PT001, 1000 billed, 100 patient share, 900 credit.
Insert Into Ipadmiss Values ('IP0000001', 'PT001', 'INS1', '2026-11-01 08:00', '2026-11-05 12:00');
Insert Into Disbillmast (Dmc_Slno, Dm_No, Ip_No, Pt_No, Do_Code, Dmd_Date, Dmn_Netamt, Dmn_Ptpayable, Dmn_Credit, Dmc_Claim, Dmc_Audit, Mh_Code)
    Values ('DM0000001', '5001', 'IP0000001', 'PT001', 'D1', '2026-11-05 13:00', 1000, 100, 900, 'N', 'Y', 'H1');
Insert Into Billdetl (Bdl_Module, Bdl_Mainslno, Bdd_Date, Bdc_Code, Bdc_Itemcode, Bdc_Desc, Do_Code, Bdn_Qty, Bdn_Net, Bdn_Ptpay)
    Values ('IPC', 'DM0000001', '2026-11-02 10:00', '10060', 'IT01', 'Drainage', 'D1', 1, 500, 50),
           ('IPC', 'DM0000001', '2026-11-03 10:00', '99221', 'IT02', 'Room', 'D1', 1, 400, 50);
Insert Into Patdiagnosis (Pdc_Reftype, Pdc_Refno, Do_Code, Icd_Code, Pdn_Primary) Values ('IP', 'IP0000001', 'D1', 'A00', 1);

-- OPC: visit of PT002 (Beta, through the TPA), 300 billed, 30 patient share, 270 credit.
Insert Into Opbillmast (Opc_Slno, Opc_No, Pt_No, Ins_Slno, Vsc_Slno, Do_Code, Opd_Date, Opn_Netamt, Opn_Ptpay, Opn_Credit, Opc_Claim, Opc_Audit, Mh_Code, Ins_Opapprovalcode)
    Values ('OP0000001', '6001', 'PT002', 'INS2', 'VS0000001', 'D1', '2026-11-10 09:30', 300, 30, 270, 'N', 'Y', 'H1', 'APR1');
Insert Into Billdetl (Bdl_Module, Bdl_Mainslno, Bdd_Date, Bdc_Code, Bdc_Itemcode, Bdc_Desc, Do_Code, Bdn_Qty, Bdn_Net, Bdn_Ptpay)
    Values ('OPC', 'OP0000001', '2026-11-10 09:30', '99213', 'CONS', 'Consultation', 'D1', 1, 270, 30);
Insert Into Patdiagnosis (Pdc_Reftype, Pdc_Refno, Do_Code, Icd_Code, Pdn_Primary) Values ('VS', 'VS0000001', 'D1', 'J00', 1);
Insert Into Vitals (Vsc_Slno, Pt_No, Opn_Sbp, Opn_Dbp) Values ('VS0000001', 'PT002', 120, 80);

-- PBL: pharmacy bill of PT001, 200 billed, 20 patient share, 180 credit.
Insert Into Billmast (Bmc_Slno, Bmc_Module, Bmc_No, Pt_No, Ins_Slno, Do_Code, Bmd_Date, Bmn_Netamt, Bmn_Ptpay, Bmn_Credit, Bmc_Claim, Bmc_Audit, Mh_Code)
    Values ('PB0000001', 'PBL', '7001', 'PT001', 'INS1', 'D1', '2026-11-12 11:00', 200, 20, 180, 'N', 'Y', 'H1');
Insert Into Billdetl (Bdl_Module, Bdl_Mainslno, Bdd_Date, Bdc_Code, Bdc_Itemcode, Bdc_Desc, Do_Code, Bdn_Qty, Bdn_Net, Bdn_Ptpay)
    Values ('PBL', 'PB0000001', '2026-11-12 11:00', '0000-111-01', 'PH01', 'Paracetamol', 'D1', 2, 180, 20);
Insert Into Patdiagnosis (Pdc_Reftype, Pdc_Refno, Do_Code, Icd_Code, Pdn_Primary) Values ('PBL', 'PB0000001', 'D1', 'R51', 1);

-- BIL and OPR of PT003, directly with Beta (no TPA, network P3).
Insert Into Billmast (Bmc_Slno, Bmc_Module, Bmc_No, Pt_No, Ins_Slno, Vsc_Slno, Do_Code, Bmd_Date, Bmn_Netamt, Bmn_Ptpay, Bmn_Credit, Bmc_Claim, Bmc_Audit, Mh_Code)
    Values ('BL0000001', 'BIL', '8001', 'PT003', 'INS3', 'VS0000002', 'D1', '2026-11-11 10:00', 150, 0, 150, 'N', 'Y', 'H1'),
           ('OR0000001', 'OPR', '9001', 'PT003', 'INS3', 'VS0000002', 'D1', '2026-11-11 09:10', 100, 10, 90, 'N', 'Y', 'H1');
Insert Into Billdetl (Bdl_Module, Bdl_Mainslno, Bdd_Date, Bdc_Code, Bdc_Itemcode, Bdc_Desc, Do_Code, Bdn_Qty, Bdn_Net, Bdn_Ptpay)
    Values ('BIL', 'BL0000001', '2026-11-11 10:00', '80050', 'LB01', 'Lab panel', 'D1', 1, 150, 0),
           ('OPR', 'OR0000001', '2026-11-11 09:10', '99212', 'CONS', 'Consultation', 'D1', 1, 90, 10);
Insert Into Patdiagnosis (Pdc_Reftype, Pdc_Refno, Do_Code, Icd_Code, Pdn_Primary) Values ('VS', 'VS0000002', 'D1', 'R51', 1);
