-- The Wind2 side of 006_BQWind2Conversion2011: the tables and columns of a Wind2 data file that
-- clsBQInvoice.GetInvoices and clsBQPayment.GetPayments read, in their plainest form. Only the
-- tests and the example use it; a Wind2 file for them is an SQLite file made from it, opened
-- through the OleDb stand-in (stubs/OleDb). Amounts read as numbers default to 0, as CDbl needs.

-- Clients and projects, with the project's billing group and the phases of invoice details.
CREATE TABLE bmclt (bmclt_id INTEGER PRIMARY KEY, cclientid CHAR(30));
CREATE TABLE bmproj (bmproj_id INTEGER PRIMARY KEY, cproject CHAR(30), cprojtitle CHAR(100));
CREATE TABLE bmbgrp (bmbgrp_id INTEGER PRIMARY KEY, cbillgrpid CHAR(10));
CREATE TABLE bmphase (bmphase_id INTEGER PRIMARY KEY, cphaseid CHAR(30));

-- Invoices (eisarpost 4 is a freelance invoice, not converted; lsysteminv false is a manual
-- invoice) and their detail lines.
CREATE TABLE artrxm (artrxm_id INTEGER PRIMARY KEY, bmclt_id INTEGER, bmproj_id INTEGER, bmbgrp_id INTEGER,
  eisarpost INTEGER, cinvnum CHAR(20), dinvdate DATE, dbgndate DATE, denddate DATE,
  ninvamt1 NUMERIC DEFAULT 0, ndiscamt NUMERIC DEFAULT 0, lsysteminv BIT DEFAULT 0);
CREATE TABLE arcttrxd (ndetailid INTEGER PRIMARY KEY, artrxm_id INTEGER, bmphase_id INTEGER,
  nsequence INTEGER, ninvamt NUMERIC DEFAULT 0);

-- Receipts (lnsf true: returned, not converted; earrectype 2 a retainer) and their allocations
-- to invoice details.
CREATE TABLE arrecm (arrecm_id INTEGER PRIMARY KEY, bmclt_id INTEGER, lnsf BIT DEFAULT 0, earrectype INTEGER,
  darpmtdate DATE, narpmtamt NUMERIC DEFAULT 0, cpayref CHAR(30), mnotes MEMO);
CREATE TABLE arpmtd (arrecm_id INTEGER, artrxm_id INTEGER, nardtlid INTEGER, narinvpmam NUMERIC DEFAULT 0);
