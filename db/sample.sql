-- The smallest master data that lets every job of the Sales Invoice screen show something.
insert into glbranches values (1,'Head Office'),(2,'City Branch');

insert into glsalesunits values
 (1,'Wholesale','OW','OW','5 Mill Road','NTN-OW-1','GST-OW-1','SRB-OW-1','021-5550101','ow@belverel.example','0300-5550101','Karachi','Pakistan',0),
 (2,'Agency House','AH','AH','7 Port Road','NTN-AH-1','GST-AH-1','SRB-AH-1','021-5550102','ah@belverel.example','0300-5550102','Karachi','Pakistan',0);

insert into glaccts (brancode,acctcode,acctdesc,accttype,pcatecode,address,telno,strno,ntnno,srbno,cnicno,townname) values
 (1,'C001','Ali Traders','C',1,'3 Saddar Bazaar','021-5551001','STR-1001','NTN-1001','SRB-1001','42101-0000001-1','Karachi'),
 (1,'C002','Noor Stores','C',2,'9 Tariq Road','021-5551002','STR-1002','NTN-1002','SRB-1002','42101-0000002-2','Karachi'),
 (1,'S01','Kamran Aziz','S',null,null,null,null,null,null,null,null),
 (1,'4001','Sales','L',null,null,null,null,null,null,null,null),
 (1,'2201','Sales Tax Payable','L',null,null,null,null,null,null,null,null),
 (1,'4101','Cartage Recovered','L',null,null,null,null,null,null,null,null),
 (2,'C001','Zafar and Sons','C',1,'1 Mall Road','042-5551003',null,null,null,null,'Lahore'),
 (2,'S02','Bilal Khan','S',null,null,null,null,null,null,null,null);

insert into icitembrands values (1,'Belle'),(2,'Verdant');
insert into icitemcate values (1,'Oils'),(2,'Beverages');
insert into icloca values (1,'Main Store'),(2,'City Store');

insert into icitems (itemcode,itemdesc,brandcode,catecode,packsize,pkngunit,measunit,saleprice,purcprice,staxpct,iscancel,inactive) values
 (101,'Olive Oil 1L',1,1,12,'CTN','PCS',250,200,17,0,0),
 (102,'Green Tea 100g',2,2,24,'CTN','PCS',120,90,17,0,0);

insert into icitemrate values (101,1,'2026-01-01',240);

insert into adposting values ('20260630');
insert into adgllink values ('SLS','4001','2201','4101');

-- Stock received into the stores.
insert into glmast (brancode,vochtype,vochno,vochdate,stcktran,iscancel) values
 (1,'GRN','GRN26-00001','2026-07-01',1,0),(2,'GRN','GRN26-00001','2026-07-01',1,0);
insert into ictran (brancode,vochtype,vochno,tranno,vochdate,locacode,itemcode,itemdesc,qty,rate,amount,stcktran,drcrtype,drcrsign,iscancel) values
 (1,'GRN','GRN26-00001',1,'2026-07-01',1,101,'Olive Oil 1L',240,200,48000,1,'D',1,0),
 (1,'GRN','GRN26-00001',2,'2026-07-01',1,102,'Green Tea 100g',480,90,43200,1,'D',1,0),
 (2,'GRN','GRN26-00001',1,'2026-07-01',2,101,'Olive Oil 1L',60,205,12300,1,'D',1,0);

-- A quotation behind the delivery challans, one still open, and a purchase order not received.
insert into glmast (brancode,vochtype,vochno,vochdate,corrcode,prtyname,spercode,sunitcode,iscancel) values
 (1,'SQT','SQT26-00001','2026-11-01','C001','Ali Traders','S01',1,0),
 (1,'SQT','SQT26-00002','2026-11-10','C002','Noor Stores','S01',1,0),
 (1,'POR','POR26-00001','2026-11-12','C002','Noor Stores',null,null,0);
insert into ictran (brancode,vochtype,vochno,tranno,vochdate,itemcode,itemdesc,qty,rate,amount,discpct,staxpct,stcktran,iscancel) values
 (1,'SQT','SQT26-00001',1,'2026-11-01',101,'Olive Oil 1L',36,245,8820,5,17,0,0),
 (1,'SQT','SQT26-00001',2,'2026-11-01',102,'Green Tea 100g',48,118,5664,0,17,0,0),
 (1,'SQT','SQT26-00002',1,'2026-11-10',102,'Green Tea 100g',48,118,5664,0,17,0,0),
 (1,'POR','POR26-00001',1,'2026-11-12',102,'Green Tea 100g',96,88,8448,0,0,0,0);

-- Two delivery challans of sales unit OW from that quotation.
insert into glmast (brancode,vochtype,vochno,vochdate,corrcode,prtyname,refno,remarks,sunitcode,squoteno,stcktran,cartamnt,iscancel) values
 (1,'DC','DC26-00001','2026-11-15','C001','Ali Traders','PO-778','First delivery',1,'SQT26-00001',1,0,0),
 (1,'DC','DC26-00002','2026-11-18','C001','Ali Traders','PO-778','Second delivery',1,'SQT26-00001',1,0,0);
insert into ictran (brancode,vochtype,vochno,tranno,vochdate,locacode,itemcode,itemdesc,qty,qtyc,qtyp,sqtno,stcktran,drcrtype,drcrsign,iscancel) values
 (1,'DC','DC26-00001',1,'2026-11-15',1,101,'Olive Oil 1L',24,2,0,'SQT26-00001',1,'C',-1,0),
 (1,'DC','DC26-00001',2,'2026-11-15',1,102,'Green Tea 100g',48,2,0,'SQT26-00001',1,'C',-1,0),
 (1,'DC','DC26-00002',1,'2026-11-18',1,101,'Olive Oil 1L',12,1,0,'SQT26-00001',1,'C',-1,0);

-- Saved sales invoices: one of unit OW that invoiced half of the first challan, one of unit AH.
insert into glmast (brancode,vochtype,vochno,vochdate,corrcode,corrdesc,prtyname,spercode,sperdesc,sunitcode,sunitdesc,sunitprefix,dcno,refno,remarks,cartamnt,invdisca,invdiscp,salesamnt,shipterms,shipmethod,payterms,deliveryplace,deliverydate,iscancel,cancuser,entruser,entrdate) values
 (1,'SLS','OW26-00001','2026-11-20','C001','Ali Traders','Ali Traders','S01','Kamran Aziz',1,'Wholesale','OW','DC26-00001','PO-778','Olive oil order',0,0,0,3510,'FOB','Road','30 days','Karachi','25-Nov-2026',0,'','ADMIN','20261120 10:15'),
 (1,'SLS','AH26-00001','2026-10-05','C002','Noor Stores','Noor Stores','S01','Kamran Aziz',2,'Agency House','AH','','N-12','Tea order',100,0,0,1616,'','','Cash','','',0,'','ADMIN','20261005 09:00');
insert into ictran (brancode,vochtype,vochno,tranno,vochdate,itemcode,itemdesc,dcqty,qty,qtyc,qtyp,rate,amount,discpct,discamnt,staxpct,staxamnt,netamnt,calccost,costqty,costrate,costamnt,stcktran,drcrtype,drcrsign,drqty,dramount,crqty,cramount,dcno,itemremarks,iscancel) values
 (1,'SLS','OW26-00001',1,'2026-11-20',101,'Olive Oil 1L',24,12,1,0,250,3000,0,0,17,510,3510,1,-12,200,2400,0,'C',-1,0,0,12,2400,'DC26-00001','',0),
 (1,'SLS','AH26-00001',1,'2026-10-05',102,'Green Tea 100g',0,12,0,12,120,1440,10,144,17,220,1516,1,-12,90,1080,0,'C',-1,0,0,12,1080,'','',0);
insert into gltran (brancode,vochtype,vochno,tranno,vochdate,acctcode,drcrtype,amount,iscancel) values
 (1,'SLS','OW26-00001',1,'2026-11-20','C001','D',3510,0),
 (1,'SLS','OW26-00001',2,'2026-11-20','4001','C',3000,0),
 (1,'SLS','OW26-00001',3,'2026-11-20','2201','C',510,0),
 (1,'SLS','AH26-00001',1,'2026-10-05','C002','D',1616,0),
 (1,'SLS','AH26-00001',2,'2026-10-05','4001','C',1296,0),
 (1,'SLS','AH26-00001',3,'2026-10-05','2201','C',220,0),
 (1,'SLS','AH26-00001',4,'2026-10-05','4101','C',100,0);
