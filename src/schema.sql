-- The in-patient petty cash table that the Search Petty Cash page reads.
CREATE TABLE IF NOT EXISTS IPPETTYCASH (
    ITC_MHCODE varchar(10) NOT NULL,     -- hospital code
    PC_NO      varchar(10) NOT NULL,     -- petty cash number
    PCD_DATE   timestamp   NOT NULL,
    PCC_TYPE   char(1)     NOT NULL,     -- R receipt, P payment
    PCC_DESC   varchar(200),
    PCN_AMOUNT numeric(12, 2) NOT NULL,
    PCC_SLNO   varchar(20),
    PCCANCEL   smallint    NOT NULL DEFAULT 0,  -- 1 when cancelled
    PRIMARY KEY (ITC_MHCODE, PC_NO)
);
