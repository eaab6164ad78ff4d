-- Schema of the e-claim page's database (PostgreSQL). Loaded once, into a new database.

-- Oracle functions that the page's own SQL uses.
Create Function nvl(anycompatible, anycompatible) Returns anycompatible
    As 'Select Coalesce($1, $2)' Language sql Immutable;
Create Function decode(anycompatible, anycompatible, anycompatible, anycompatible) Returns anycompatible
    As 'Select Case When $1 = $2 Then $3 Else $4 End' Language sql Immutable;

-- One row: the hospital's settings.
Create Table Hospitalsettings (
    Hos_Decimal Integer Not Null Default 2,   -- decimal places of every amount on the page
    Hos_Multihosp Char(1) Not Null Default 'N', -- Y: bills of several hospitals in one database
    Hos_Splitpharmacy Char(1) Not Null Default 'Y', -- N: pharmacy bills are not claimed apart
    Hos_FtpImagePath Varchar(200),
    Hos_FtpUserName Varchar(50),
    Hos_FtpPassword Varchar(50),
    Hos_WebImagePath Varchar(200)
);
Insert Into Hospitalsettings (Hos_Decimal, Hos_Multihosp, Hos_Splitpharmacy, Hos_FtpImagePath, Hos_FtpUserName, Hos_FtpPassword, Hos_WebImagePath)
Values (2, 'N', 'Y', 'ftp://127.0.0.1:2121', 'eclaim', 'eclaim', '/Docs');

-- What each user group may do in each menu of each module.
Create Table Grouprights (
    Grp_Id Varchar(10) Not Null,
    Cmodule Varchar(20) Not Null,
    Nsubmenu_Id Varchar(10) Not Null,
    Nadd Integer Not Null Default 0,
    Nedit Integer Not Null Default 0,
    Ndelete Integer Not Null Default 0,
    Npdf Integer Not Null Default 0,
    Primary Key (Grp_Id, Cmodule, Nsubmenu_Id)
);

-- The hospital (one row per MH code when several hospitals share the database).
Create Table Hospital (
    Mh_Code Varchar(10) Primary Key,
    Hoc_Name Varchar(100) Not Null,
    Hoc_Address Varchar(200),
    Hoc_Phone Varchar(30),
    Hoc_Senderid Varchar(30),      -- provider ID on the e-claim
    Hoc_Pharmsenderid Varchar(30), -- provider ID of the pharmacy, for pharmacy-only claims
    Opc_Concode Varchar(20),       -- item code of the consultation, claimed with the doctor's concept code
    Hoc_Licence Varchar(200)
);

-- TPAs, insurance companies, which TPA serves which company, and the networks (policies).
Create Table Tpamaster (
    Tp_Code Varchar(10) Primary Key,
    Tpa_Name Varchar(100) Not Null,
    Tpc_Receiverid Varchar(30)
);
Create Table Insurancemaster (
    In_Code Varchar(10) Primary Key,
    Inc_Desc Varchar(100) Not Null,
    Inc_Payerid Varchar(30),
    Inc_Receiverid Varchar(30),
    Eclaimformnorequired Varchar(1)
);
Create Table Tpadetl (
    Tp_Code Varchar(10) Not Null References Tpamaster,
    In_Code Varchar(10) Not Null References Insurancemaster,
    Primary Key (Tp_Code, In_Code)
);
Create Table Policymaster (
    Po_Code Varchar(10) Primary Key,
    Poc_Name Varchar(100) Not Null,
    In_Code Varchar(10) References Insurancemaster,
    Tp_Code Varchar(10) References Tpamaster,
    Mh_Code Varchar(10),
    Poc_Status Char(1) Not Null Default 'Y',
    Poc_Payerid Varchar(30)
);

-- Patients and their insurance.
Create Table Pattype (
    Pt_Code Varchar(10) Primary Key,
    Ptc_Desc Varchar(50) Not Null
);
Create Table Patient (
    Pt_No Varchar(20) Primary Key,
    Ptc_Ptname Varchar(100) Not Null,
    Pt_Code Varchar(10) Not Null References Pattype, -- the page joins Pattype with (+): every patient has a type
    Ptc_Civilcardno Varchar(30),
    Ptc_Sex Varchar(10),
    Ptd_Dob Date,
    Ptc_Mobile Varchar(30),
    Ptc_Email Varchar(100)
);
Create Table Patinsurance (
    Ins_Slno Varchar(20) Primary Key,
    Pt_No Varchar(20) Not Null References Patient,
    Tp_Code Varchar(10) References Tpamaster,
    In_Code Varchar(10) Not Null References Insurancemaster,
    Po_Code Varchar(10) Not Null References Policymaster,
    Ins_Policyno Varchar(30),
    Inc_Memberid Varchar(30),
    Sc_Code Varchar(10)             -- scheme, for the ICDs it excludes
);
Create Table Doctor (
    Do_Code Varchar(10) Primary Key,
    Doc_Name Varchar(100) Not Null,
    Doc_Moh Varchar(30),            -- clinician licence
    Doc_Concpt Varchar(20),         -- the doctor's consultation (concept) code
    Spc_Desc Varchar(100)
);
Create Table Visit (
    Vsc_Slno Varchar(20) Primary Key,
    Vsc_No Varchar(20) Not Null,
    Vsd_Date Timestamp Not Null,
    Pt_No Varchar(20) Not Null References Patient,
    Do_Code Varchar(10) References Doctor
);

-- Bill headers: inpatient (IPC) on Disbillmast, outpatient (OPC) on Opbillmast, and receipts (OPR),
-- billing (BIL) and pharmacy (PBL) on Billmast. Cacr R = credit; Claim S = submitted, N = not yet;
-- Topupclaim likewise for the top-up (co-pay) insurance; Audit Y = audited, ready to claim.
Create Table Ipadmiss (
    Ip_No Varchar(20) Primary Key,
    Pt_No Varchar(20) Not Null References Patient,
    Ins_Slno Varchar(20) References Patinsurance,
    Ipd_Date Timestamp Not Null,
    Ipd_Disc Timestamp,
    Ipc_Inspprovalcode Varchar(30)  -- prior approval of the admission
);
Create Table Disbillmast (
    Dmc_Slno Varchar(20) Primary Key,
    Dm_No Varchar(20) Not Null,
    Dmc_Cacr Char(1) Not Null Default 'R',
    Ip_No Varchar(20) Not Null References Ipadmiss,
    Pt_No Varchar(20) Not Null References Patient, -- joined with (+): the patient is always there
    Do_Code Varchar(10) References Doctor,
    Dmd_Date Timestamp Not Null,
    Dmn_Netamt Numeric(12,2),
    Dmn_Salestaxch Numeric(12,2),
    Dmn_Salestaxcr Numeric(12,2),
    Dmn_Ptpayable Numeric(12,2),
    Dmn_Credit Numeric(12,2),
    Dmc_Copayded_Insslno Varchar(20) References Patinsurance,
    Dmn_Copayded_Credit Numeric(12,2),
    Dmc_Cancel Char(1),
    Dmc_Claim Char(1),
    Dmc_Topupclaim Char(1) Default 'N',
    Dmc_Audit Char(1),
    Mh_Code Varchar(10),
    Hremarks Varchar(500),
    Dmn_Advance Numeric(12,2),
    Dmc_Insclaim Varchar(30)      -- the insurance company's claim number
);
Create Table Opbillmast (
    Opc_Slno Varchar(20) Primary Key,
    Opc_No Varchar(20) Not Null,
    Opc_Cacr Char(1) Not Null Default 'R',
    Pt_No Varchar(20) Not Null References Patient, -- joined with (+): the patient is always there
    Ins_Slno Varchar(20) References Patinsurance,
    Vsc_Slno Varchar(20) References Visit,
    Do_Code Varchar(10) References Doctor,
    Opd_Date Timestamp Not Null,
    Opn_Netamt Numeric(12,2),
    Opn_Ptpay Numeric(12,2),
    Opn_Credit Numeric(12,2),
    Opc_Copayded_Insslno Varchar(20) References Patinsurance,
    Opn_Copayded_Credit Numeric(12,2),
    Opn_Cancel Char(1),
    Opc_Claim Char(1),
    Opc_Topupclaim Char(1) Default 'N',
    Opc_Audit Char(1),
    Mh_Code Varchar(10),
    Hremarks Varchar(500),
    Ins_Opapprovalcode Varchar(30),
    Opc_Insclame Varchar(30)
);
Create Table Billmast (
    Bmc_Slno Varchar(20) Primary Key,
    Bmc_Module Varchar(3) Not Null Check (Bmc_Module In ('OPR', 'BIL', 'PBL')),
    Bmc_No Varchar(20) Not Null,
    Bmc_Cacr Char(1) Not Null Default 'R',
    Pt_No Varchar(20) Not Null References Patient,
    Ins_Slno Varchar(20) References Patinsurance,
    Vsc_Slno Varchar(20) References Visit,
    Do_Code Varchar(10) References Doctor,
    Bmd_Date Timestamp Not Null,
    Bmn_Netamt Numeric(12,2),
    Bmn_Ptpay Numeric(12,2),
    Bmn_Credit Numeric(12,2),
    Bmc_Copayded_Insslno Varchar(20) References Patinsurance,
    Bmn_Copayded_Credit Numeric(12,2),
    Bmc_Cancel Char(1),
    Bmc_Claim Char(1),
    Bmc_Topupclaim Char(1) Default 'N',
    Bmc_Audit Char(1),
    Mh_Code Varchar(10),
    Hremarks Varchar(500),
    Bmc_Insclame Varchar(30),
    Ins_Phapprovalcode Varchar(30)
);

-- Every claimable bill under one set of names, for the page's header queries (Ins_Opapprovalcode is
-- the bill's prior approval in every module). UniqueId is the bill's claim ID on the e-claim: module,
-- bill mode, the first four characters of the serial number and the bill number.
Create View Claimbills As
Select u.*, u.Module || '-' || u.BillMode || '-' || Substr(u.Slno, 1, 4) || '-' || u.BillNo As UniqueId From (
Select 'IPC'::Varchar As Module, b.Dmc_Slno As Slno, b.Dm_No As BillNo, b.Dmc_Cacr As BillMode, b.Ip_No,
       Null::Varchar As Vsc_Slno, Null::Varchar As Visitno, Null::Timestamp As VisitDate, b.Pt_No, b.Do_Code,
       a.Ins_Slno, b.Dmc_Copayded_Insslno As Copay_Insslno,
       Nvl(b.Dmn_Netamt, 0) + Nvl(b.Dmn_Salestaxch, 0) + Nvl(b.Dmn_Salestaxcr, 0) As Net,
       Nvl(b.Dmn_Ptpayable, 0) As PtPay, Nvl(b.Dmn_Credit, 0) As Credit, Nvl(b.Dmn_Copayded_Credit, 0) As Copay_Credit,
       b.Dmd_Date As BillDate, a.Ipd_Date As StartDate, a.Ipd_Disc As EndDate, a.Ipd_Date As Admitdate,
       b.Dmc_Cancel As Cancel, b.Dmc_Claim As Claim, b.Dmc_Topupclaim As Topupclaim, b.Dmc_Audit As Audit,
       b.Mh_Code, b.Hremarks, a.Ipc_Inspprovalcode As Ins_Opapprovalcode, b.Dmn_Advance As Advance
From Disbillmast b Join Ipadmiss a On a.Ip_No = b.Ip_No
Union All
Select 'OPC', b.Opc_Slno, b.Opc_No, b.Opc_Cacr, Null, b.Vsc_Slno, v.Vsc_No, v.Vsd_Date, b.Pt_No, b.Do_Code,
       b.Ins_Slno, b.Opc_Copayded_Insslno, Nvl(b.Opn_Netamt, 0), Nvl(b.Opn_Ptpay, 0), Nvl(b.Opn_Credit, 0),
       Nvl(b.Opn_Copayded_Credit, 0), b.Opd_Date, v.Vsd_Date, Null, Null,
       b.Opn_Cancel, b.Opc_Claim, b.Opc_Topupclaim, b.Opc_Audit, b.Mh_Code, b.Hremarks, b.Ins_Opapprovalcode, Null
From Opbillmast b Left Join Visit v On v.Vsc_Slno = b.Vsc_Slno
Union All
Select b.Bmc_Module, b.Bmc_Slno, b.Bmc_No, b.Bmc_Cacr, Null, b.Vsc_Slno, v.Vsc_No, v.Vsd_Date, b.Pt_No, b.Do_Code,
       b.Ins_Slno, b.Bmc_Copayded_Insslno, Nvl(b.Bmn_Netamt, 0), Nvl(b.Bmn_Ptpay, 0), Nvl(b.Bmn_Credit, 0),
       Nvl(b.Bmn_Copayded_Credit, 0), b.Bmd_Date, v.Vsd_Date, Null, Null,
       b.Bmc_Cancel, b.Bmc_Claim, b.Bmc_Topupclaim, b.Bmc_Audit, b.Mh_Code, b.Hremarks, b.Ins_Phapprovalcode, Null
From Billmast b Left Join Visit v On v.Vsc_Slno = b.Vsc_Slno) u;

-- The activity lines of every bill (Module and Mainslno name the bill). Code is the activity code
-- claimed; Lab Y or B means the line needs a lab result.
Create Table Billdetl (
    Bdl_Slno Serial Primary Key,
    Bdl_Module Varchar(3) Not Null,
    Bdl_Mainslno Varchar(20) Not Null,
    Bdd_Date Timestamp Not Null,
    Bdc_Code Varchar(30),
    Bdc_Itemcode Varchar(30),
    Bdc_Desc Varchar(200),
    Do_Code Varchar(10) References Doctor,
    Bmc_Cnt Varchar(10),
    Ins_Approvalcode Varchar(30),
    Bdc_Claimformno Varchar(30),
    Bdn_Eclaimtype Integer,
    Bdn_Qty Numeric(10,2),
    Bdn_Loose Numeric(10,2),
    Bdn_Net Numeric(12,2),
    Bdn_Ptpay Numeric(12,2),
    Bdc_Lab Char(1),
    Bdc_Labresult Varchar(500),
    Bdn_Gross Numeric(12,2),
    Bdn_Discount Numeric(12,2),
    Bdn_Deduct Numeric(12,2),
    Bdn_Copayper Numeric(5,2),
    Bdn_Overcharge Numeric(12,2)    -- part of the line's net that is not claimed
);

-- Refunds against a bill, and a bill's amounts converted for the claim (Org = as billed).
Create Table Refundmast (
    Rfc_Slno Serial Primary Key,
    Rfc_Module Varchar(3) Not Null,
    Rfc_Mainslno Varchar(20) Not Null,
    Rfn_Net Numeric(12,2),
    Rfn_Ptpay Numeric(12,2),
    Rfn_Credit Numeric(12,2)
);
Create Table Conversiondetl (
    Cvc_Module Varchar(3) Not Null,
    Cvc_Mainslno Varchar(20) Not Null,
    Subnet Numeric(12,2),
    Subptpay Numeric(12,2),
    Subcredit Numeric(12,2),
    Orgnet Numeric(12,2),
    Orgptpay Numeric(12,2),
    Orgcredit Numeric(12,2),
    Primary Key (Cvc_Module, Cvc_Mainslno)
);

-- ICD codes, the diagnoses of an admission (IP), a visit (VS) or a bill (its module), and the ICDs
-- that a scheme does not cover.
Create Table Icdmaster (
    Ic_Code Varchar(20) Primary Key,
    Icc_Desc Varchar(300) Not Null
);
Create Table Patdiagnosis (
    Pdc_Slno Serial Primary Key,
    Pdc_Reftype Varchar(3) Not Null,
    Pdc_Refno Varchar(20) Not Null,
    Do_Code Varchar(10),
    Icd_Code Varchar(20) Not Null,
    Pdn_Primary Integer Not Null Default 0
);
Create Table Excludeicd (
    Sc_Code Varchar(10) Not Null,
    Ic_Code Varchar(20) Not Null,
    Primary Key (Sc_Code, Ic_Code)
);

-- Vital signs taken at a visit: by the nurse's assessment (Source N) or in the consultation (C).
Create Table Vitals (
    Vtl_Slno Serial Primary Key,
    Vsc_Slno Varchar(20) Not Null,
    Pt_No Varchar(20) Not Null,
    Opn_Sbp Integer,
    Opn_Dbp Integer,
    Vtc_Source Char(1) Not Null Default 'N'
);

-- Files attached to a bill's claim (Topup Y for the top-up claim).
Create Table Attachment (
    Att_Module Varchar(3) Not Null,
    Att_Mainslno Varchar(20) Not Null,
    Att_Topup Char(1) Not Null Default 'N',
    Att_File Varchar(200) Not Null,
    Primary Key (Att_Module, Att_Mainslno, Att_Topup)
);

-- Submissions to the health authority, their companies and networks, and the bills each one
-- claimed (Module IP, OP, OPR, BIL or PBL). Mark N = a live submission.
Create Table Ins_Submission (
    Inn_Subno Integer Primary Key,
    Ind_Subfrom Date Not Null,
    Ind_Subto Date Not Null,
    Inc_Tpcode Varchar(10) References Tpamaster,
    Inc_Incode Varchar(10) References Insurancemaster,
    Inc_Filename Varchar(200) Not Null,
    Inc_Pharmonly Char(1),
    Inc_Topup Char(1) Not Null Default 'N',
    Inc_Mark Char(1) Not Null Default 'N',
    Ins_Eclaimuniqueno Varchar(20),    -- the authority's ID of the uploaded file
    Inc_User Varchar(20),
    Ind_Date Timestamp Not Null Default Now(),
    Mh_Code Varchar(10)
);
Create Table Ins_Subnetwork (
    Inn_Subno Integer Not Null References Ins_Submission,
    Po_Code Varchar(10),
    In_Code Varchar(10)
);
Create Table Ins_Claimstatus (
    Ins_Subno Integer Not Null References Ins_Submission,
    Ins_Module Varchar(3) Not Null,
    Ins_Mainslno Varchar(20) Not Null,
    Primary Key (Ins_Subno, Ins_Module, Ins_Mainslno)
);

-- A bill open for claim editing: a row while one user has it open.
Create Table Transblocklog (
    Tbl_Module Varchar(3) Not Null,
    Tbl_Slno Varchar(20) Not Null,
    Tbd_Date Timestamp Not Null Default Now(),
    Primary Key (Tbl_Module, Tbl_Slno)
);

-- The e-claim parameters (DHALOGINNAME, DHALOGINPASSWORD: the authority's upload service;
-- AVMERESERVICE, AVMEREUSERNAME, AVMEREPASSWORD: the claim-edit service). Values are the site's own.
Create Table Eclaimsettings (
    Paramid Varchar(30) Primary Key,
    Paramvalue Varchar(200)
);
Insert Into Eclaimsettings (Paramid) Values ('DHALINK'), ('DHALOGINNAME'), ('DHALOGINPASSWORD'), ('CEEDLINK'), ('CEEDSERVICE'),
    ('CEEDUSERNAME'), ('CEEDPASSWORD'), ('AVMERESERVICE'), ('AVMEREUSERNAME'), ('AVMEREPASSWORD');

-- Runs of the claim-edit check: what was sent, the file kept, and the messages that came back.
Create Table Ceed_Submission (
    Cen_Subno Serial Primary Key,
    Ced_Subfrom Date Not Null,
    Ced_Subto Date Not Null,
    Cec_Tpcode Varchar(10),
    Cec_Incode Varchar(10),
    Cec_Xmlfilename Varchar(200),
    Cec_Path Varchar(200),
    Cec_Msg Varchar(4000),
    Cec_Topupclaim Char(1),
    Cec_Nonstdcode Char(1),
    Cec_User Varchar(20),
    Ced_Date Timestamp Not Null Default Now(),
    Mh_Code Varchar(10)
);
Create Table Ceed_Subnetwork (
    Cen_Subno Integer Not Null References Ceed_Submission,
    Po_Code Varchar(10),
    In_Code Varchar(10)
);

-- Activity (CPT) codes, for the claim-edit response.
Create Table Cptmaster (
    Cpt_Code Varchar(30) Primary Key,
    Cpt_Desc Varchar(300) Not Null
);

-- The hospital system's menus, for the links the page opens (Cuniq_Id PATIENT_SEARCH: patient search).
Create Table Menumaster (
    Cuniq_Id Varchar(30) Primary Key,
    Nsubmenu_Id Varchar(10) Not Null,
    Cmodule Varchar(20) Not Null,
    Nmain_Menu Varchar(10) Not Null,
    Cmenu_Url Varchar(300) Not Null
);
