-- The database the page reads and writes (SQLite). run.sh creates App_Data/CAS.db from it.
CREATE TABLE HOSPITAL_SETTINGS (HOSPITAL_DECIMAL INTEGER NOT NULL);
INSERT INTO HOSPITAL_SETTINGS (HOSPITAL_DECIMAL) VALUES (2);

CREATE TABLE PATIENT (PT_NO TEXT PRIMARY KEY, PTC_PTNAME TEXT NOT NULL);
CREATE TABLE CUSTOMER (CU_CODE TEXT PRIMARY KEY, CUC_NAME TEXT NOT NULL);
-- TYPE: IPC, OPR, OPC, PBL or BIL. Dates are yyyy-MM-dd.
CREATE TABLE CREDIT_BILL (
    BILL_SLNO INTEGER PRIMARY KEY,
    BILLNO TEXT NOT NULL,
    TYPE TEXT NOT NULL,
    BILL_DATE TEXT NOT NULL,
    PT_NO TEXT NOT NULL REFERENCES PATIENT,
    CU_CODE TEXT REFERENCES CUSTOMER,
    IP_NO TEXT,
    Cn_code TEXT,
    CREDIT DECIMAL NOT NULL,
    BALANCE DECIMAL NOT NULL,
    SalesCr DECIMAL NOT NULL DEFAULT 0,
    CessCr DECIMAL NOT NULL DEFAULT 0,
    APPROVALDATFRM TEXT,
    APPROVALDATTO TEXT,
    APPROVALNO TEXT
);

-- A patient's OP advances; ARSLNO is the advance's serial number.
CREATE TABLE OP_ADVANCE (
    ARSLNO INTEGER PRIMARY KEY,
    ADVNO TEXT NOT NULL,
    PT_NO TEXT NOT NULL REFERENCES PATIENT,
    ADV_DATE TEXT NOT NULL,
    ADESC TEXT,
    ADV_AMOUNT DECIMAL NOT NULL
);

-- A settlement: a column for each property of CollectionCreditDto (dates as ISO 8601 text).
CREATE TABLE CREDIT_SETTLEMENT (
    RCN_SLNO INTEGER PRIMARY KEY,
    CreditAmt DECIMAL, rcn_BalnaceAmt DECIMAL, rcn_Discount DECIMAL, DiscAuth TEXT, rcn_DACode TEXT,
    Disccateg TEXT, AdvanOp DECIMAL, Advance DECIMAL, ptNo TEXT, PatName TEXT, cu_Code TEXT,
    rcn_acAmt DECIMAL, rcd_Date TEXT, billdate TEXT, rcn_Cash DECIMAL, rcn_Cheque DECIMAL, rcn_DD DECIMAL,
    rcn_Card DECIMAL, rfn_Cash DECIMAL, rfn_Card DECIMAL, rfn_Chk DECIMAL, rfn_DD DECIMAL, rcc_Cancel TEXT,
    rcn_Finyr TEXT, rcn_UserCode TEXT, rcn_WithDetails TEXT, rcn_DETLENTDATE TEXT, rcn_ExtAmt DECIMAL,
    rcn_CnCode TEXT, rcn_PendingAmt DECIMAL, rcn_TDS DECIMAL, MultiHospitalCode TEXT, rcn_PhSaletax DECIMAL,
    rcn_PhCess DECIMAL, rcn_Finish TEXT, rcn_FinalUscode TEXT, rcn_FinlDate TEXT, rcn_EnteredDate TEXT,
    rpc_Machine TEXT, rpc_OsUscode TEXT, rpc_Module TEXT, rcn_Remarks TEXT, rcc_PatAdvance TEXT,
    StaffCredit TEXT, rcn_advsettled DECIMAL, rcc_TDSCOLLWITHOUTDETL TEXT, ModuleSlno INTEGER, ModuleS TEXT,
    UserCode TEXT, IpNo TEXT
);
-- What a settlement took from each OP advance; GetOPAdvanceDetails subtracts it.
CREATE TABLE ADVANCE_ALLOCATION (
    RCN_SLNO INTEGER NOT NULL REFERENCES CREDIT_SETTLEMENT,
    ARSLNO INTEGER NOT NULL REFERENCES OP_ADVANCE,
    OacModule TEXT NOT NULL,
    oac_Amt DECIMAL NOT NULL
);
