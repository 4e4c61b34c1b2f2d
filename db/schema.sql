-- The tables and columns the sales quotation screen reads and writes, in their plainest form.
-- Dates the screen writes as text in its own formats (entrdate, updtdate, cancdate) are varchar.

create table glbranch (
  brancode int not null primary key,
  brandesc varchar(100)
);

create table glaccts (
  brancode int not null,
  acctcode varchar(20) not null,
  acctdesc varchar(100),
  address varchar(200),
  telno varchar(50),
  strno varchar(50),
  pcatecode int,
  issalesp int default 0,           -- 1: the account is a salesperson
  primary key (brancode, acctcode)
);

create table glmast (
  brancode int not null,
  vochtype varchar(10) not null,
  vochno varchar(20) not null,
  vochdate date,
  refno varchar(50), refdate date,
  corrcode varchar(20), corrdesc varchar(100),
  prtyname varchar(100), address varchar(200), telno varchar(50),
  spercode varchar(20), sperdesc varchar(100),
  squoteno varchar(20), sorderno varchar(20),
  cartamnt decimal(18,4), invdiscp decimal(18,4), invdisca decimal(18,4),
  remarks varchar(200),
  footer1 varchar(200), footer2 varchar(200), footer3 varchar(200), footer4 varchar(200), footer5 varchar(200),
  collmode varchar(20), cheqno varchar(50), cheqdate date, cheqbank varchar(100),
  collamnt decimal(18,4), collcash decimal(18,4), collcheq decimal(18,4),
  adjcode varchar(20), adjamnt decimal(18,4),
  smsno varchar(50), emailid varchar(100), projcode varchar(20), projdesc varchar(100),
  commcode2 varchar(20), commdesc2 varchar(100), commamnt2 decimal(18,4), commremarks2 varchar(200),
  plumbcode varchar(20), plumbdesc varchar(100), plumbchgs decimal(18,4),
  cardcode varchar(20), carddesc varchar(100), cardchgs decimal(18,4),
  cardcd varchar(20), collcard decimal(18,4), cardno varchar(50), cardbank varchar(100),
  iscancel int default 0, cancuser varchar(20), cancdate varchar(20),
  entruser varchar(20), entrdate varchar(20), updtuser varchar(20), updtdate varchar(20),
  primary key (brancode, vochtype, vochno)
);

create table gltran (
  brancode int not null,
  vochtype varchar(10) not null,
  vochno varchar(20) not null,
  tranno int not null,
  acctcode varchar(20),
  amount decimal(18,4),
  iscancel int default 0,
  primary key (brancode, vochtype, vochno, tranno)
);

create table gllink (
  brancode int not null,
  vochtype varchar(10) not null,
  vochno varchar(20) not null,
  linktype varchar(10),
  linkno varchar(20)
);

create table ictran (
  brancode int not null,
  vochtype varchar(10) not null,
  vochno varchar(20) not null,
  tranno int not null,
  vochdate date,
  locacode int, itemcode int, itemdesc varchar(200),
  baseunit varchar(10), pkngunit varchar(10),
  qty decimal(18,4), qtyc decimal(18,4), qtyp decimal(18,4), qtydsp decimal(18,4),
  rate decimal(18,4), amount decimal(18,4),
  discpct decimal(18,4), discamnt decimal(18,4),
  staxpct decimal(18,4), staxamnt decimal(18,4), netamnt decimal(18,4),
  invdiscp decimal(18,4), invdisca decimal(18,4),
  commpct decimal(18,4), commamnt decimal(18,4),
  consqty decimal(18,4), retqty decimal(18,4), balqty decimal(18,4), othramnt decimal(18,4),
  stcktran int default 0,           -- 1: the line moves stock
  drcrsign int,                     -- 1 receipt, -1 issue
  iscancel int default 0,
  key (brancode, vochtype, vochno),
  key (itemcode)
);

create table icloca (
  brancode int not null,
  locacode int not null primary key,
  locadesc varchar(100),
  iscancel int default 0,
  inactive int default 0
);

create table icunits (
  unitcode varchar(10) not null primary key,
  unitdesc varchar(50)
);

create table icitembrands (
  brandcode int not null primary key,
  branddesc varchar(100)
);

create table icitems (
  itemcode int not null primary key,
  itemdesc varchar(200),
  brandcode int,
  pkngunit varchar(10),
  packsize decimal(18,4),
  wtpunit decimal(18,4),
  unitwt decimal(18,4), unitwidth decimal(18,4), unitlength decimal(18,4),
  saleprice decimal(18,4),
  iscancel int default 0,
  inactive int default 0
);

create table icitemrate (
  itemcode int not null,
  pcatecode int not null,
  effedate date not null,
  saleprice decimal(18,4),
  batchrate decimal(18,4),
  primary key (itemcode, pcatecode, effedate)
);

create table usrights (
  userid varchar(20) not null,
  formname varchar(50) not null,
  alowadd int default 0, alowedt int default 0, alowdel int default 0, alowprnt int default 0,
  primary key (userid, formname)
);
