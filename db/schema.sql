-- The tables and columns that the screens read and write. Text stays text where the code writes
-- text: entrdate ('yyyyMMdd HH:mm'), updtdate, cancdate ('' or null), deliverydate, and
-- adposting.postdate ('yyyyMMdd', compared as text).
create table glbranches (
  brancode int not null primary key,
  brandesc varchar(60)
);

-- sunitcode is a double: the screen selects the unit by Val(code), a Double.
create table glsalesunits (
  sunitcode double not null primary key,
  sunitdesc varchar(60), sunitprefix varchar(10), sunitbrief varchar(20),
  address varchar(200), ntnno varchar(30), gstno varchar(30), srbno varchar(30),
  telno varchar(40), emailid varchar(60), mobileno varchar(40), city varchar(40), country varchar(40),
  iscancel int default 0
);

-- accttype tells customers (C) and sales persons (S) from ledger accounts (L).
create table glaccts (
  brancode int not null, acctcode varchar(20) not null,
  acctdesc varchar(100), accttype char(1), pcatecode int,
  address varchar(200), telno varchar(40), strno varchar(30), ntnno varchar(30),
  srbno varchar(30), cnicno varchar(30), townname varchar(60),
  primary key (brancode, acctcode)
);

create table glmast (
  brancode int not null, vochtype varchar(10) not null, vochno varchar(30) not null,
  vochdate datetime, refno varchar(60), refdate datetime, remarks varchar(250), remarksheading varchar(100),
  corrcode varchar(20), corrdesc varchar(100), prtyname varchar(100),
  spercode varchar(20), sperdesc varchar(100),
  sunitcode int, sunitdesc varchar(60), sunitprefix varchar(10),
  dcno varchar(250), squoteno varchar(30), porno varchar(30), stcktran int,
  cartamnt decimal(18,2), invdisca decimal(18,2), invdiscp decimal(18,4), salesamnt decimal(18,2),
  shipterms varchar(100), shipmethod varchar(100), payterms varchar(100),
  deliveryplace varchar(100), deliverydate varchar(30),
  iscancel int default 0, cancuser varchar(20), cancdate varchar(20),
  entruser varchar(20), entrdate varchar(20), updtuser varchar(20), updtdate varchar(20),
  primary key (brancode, vochtype, vochno)
);

create table ictran (
  brancode int not null, vochtype varchar(10) not null, vochno varchar(30) not null, tranno int not null,
  vochdate datetime, locacode int, itemcode int, itemdesc varchar(150),
  dcqty decimal(18,4), qty decimal(18,4), qtyc decimal(18,4), qtyp decimal(18,4),
  rate decimal(18,4), amount decimal(18,2), discpct decimal(18,4), discamnt decimal(18,2),
  staxpct decimal(18,4), staxamnt decimal(18,2), netamnt decimal(18,2),
  invdiscp decimal(18,4), invdisca decimal(18,2),
  calccost int, costqty decimal(18,4), costrate decimal(18,4), costamnt decimal(18,2),
  stcktran int, drcrtype char(1), drcrsign int,
  drqty decimal(18,4), dramount decimal(18,2), crqty decimal(18,4), cramount decimal(18,2),
  dcno varchar(30), sqtno varchar(30), itemremarks varchar(250), iscancel int default 0,
  key (brancode, vochtype, vochno)
);

create table gltran (
  brancode int not null, vochtype varchar(10) not null, vochno varchar(30) not null, tranno int not null,
  vochdate datetime, acctcode varchar(20), drcrtype char(1), amount decimal(18,2),
  refno varchar(60), refdate datetime, remarks varchar(250), iscancel int default 0,
  key (brancode, vochtype, vochno)
);

create table icitembrands (brandcode int not null primary key, branddesc varchar(60));
create table icitemcate (catecode int not null primary key, catedesc varchar(60));
create table icloca (locacode int not null primary key, locadesc varchar(60));

create table icitems (
  itemcode int not null primary key, itemdesc varchar(150),
  brandcode int, catecode int, packsize decimal(18,4), pkngunit varchar(20), measunit varchar(20),
  saleprice decimal(18,4), purcprice decimal(18,4), staxpct decimal(18,4),
  iscancel int default 0, inactive int default 0
);

-- Dated prices by customer price category.
create table icitemrate (
  itemcode int not null, pcatecode int not null, effedate datetime not null, batchrate decimal(18,4)
);

create table icitemstock (
  brancode int, vochtype varchar(10), vochno varchar(30), locacode int, itemcode int,
  stockqty decimal(18,4), iscancel int default 0
);

create table adposting (postdate varchar(8));

-- The ledger accounts that GenrGLLink posts a voucher type to.
create table adgllink (
  vochtype varchar(10) not null primary key,
  salesacct varchar(20), staxacct varchar(20), cartacct varchar(20)
);
