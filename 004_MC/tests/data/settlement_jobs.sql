-- Made-up data for the settlement jobs (station 10001 of 004_MC/db/SVW.sql), in a club
-- database the program has started on once (its tables exist): clerk 钱十五 (login J15, password
-- 15), classes 普通卡 (1) and 金卡 (2), cars 沪A12345 (the Crs DMS stand-in's car, orders W2026001
-- and W2026002), 吉A88888 (the BRADETO DMS stand-in's car, order B26030001) and 浙A12345 (the DB2
-- DMS stand-in's car, order RO2026120001), cards 15000000001 (金卡: 100 labour voucher, 50 voucher,
-- 300 cash, 1000 points), 15000000002 (普通卡, empty) and 15000000003 (金卡, empty),
-- discount rules by class, repair type and car type, a points rule (10% of the total), voucher and
-- points caps for 金卡, and the station's Crs, BRADETO and DB2 DMS registrations.
delete from sys_user where fuserid='J15'
delete from sys_right where fuserid='J15'
insert into sys_user(fuserid,fname,fpwd) values('J15','钱十五','15')
insert into sys_right(fuserid,frightcode,frightname,fright,ftype,fdetail,formname,fdisplay) select 'J15',frightcode,frightname,'Y',ftype,fdetail,formname,fdisplay from sys_right where len(fuserid)>=6
delete from tb_card_class where fcmpno='10001'
insert into tb_card_class(fclsno,fupcore,fcmpno,fclsname,ffwgw) values(1,0,'10001','普通卡','否')
insert into tb_card_class(fclsno,fupcore,fcmpno,fclsname,ffwgw) values(2,100000,'10001','金卡','否')
GO
if not exists (select * from tb_xllx where fxllx='首保') insert into tb_xllx(fxllx) values('首保')
if not exists (select * from tb_xllx where fxllx='保养') insert into tb_xllx(fxllx) values('保养')
if not exists (select * from tb_xllx where fxllx='定期保养') insert into tb_xllx(fxllx) values('定期保养')
if not exists (select * from tb_crmcxdl where fcxdl='轿车') insert into tb_crmcxdl(fpp,fcxdl) values('日产','轿车')
if not exists (select * from tb_cllx where fcllx='轩逸1.6XL') insert into tb_cllx(fcllx,fcxmc,fcrmcxdl) values('轩逸1.6XL','轩逸','轿车')
if not exists (select * from tb_cllx where fcllx='宝来') insert into tb_cllx(fcllx,fcxmc,fcrmcxdl) values('宝来','宝来','轿车')
delete from tb_cl where fpzh in ('沪A12345','吉A88888','浙A12345')
insert into tb_cl(fpzh,fkhh,fkhmc,fdph,fcllx,flxr,flxdh,fmobile,fclxz,flzrq) values('沪A12345','K1501','张伟','LGBH12E01AY100001','轩逸1.6XL','张伟','021-55501234','13800001111','私家车','2024-03-20')
insert into tb_cl(fpzh,fkhh,fkhmc,fdph,fcllx,flxr,flxdh,fmobile,fclxz,flzrq) values('吉A88888','K1502','刘洋','LFV2A21K5D3000001','宝来','刘洋','0431-8880001','13611110001','私家车','2023-05-20')
insert into tb_cl(fpzh,fkhh,fkhmc,fdph,fcllx,flxr,flxdh,fmobile,fclxz,flzrq) values('浙A12345','K1503','张三','LSVAB2180E2100001','宝来','张三','0571-88001234','13800000101','私家车','2023-06-01')
GO
delete from tb_card_member where fmcardno like '1500000000_'
insert into tb_card_member(fmcardno,fclsno,fstate,fvaliddate,fpzh,fkhmc,fcllx,fcmpno,ftotalpoint,fpoint,fgsmoney,fdjmoney,fmoney,fpassword) values('15000000001',2,'正常','2078-12-31','沪A12345','张伟','轩逸1.6XL','10001',1000,1000,100,50,300,'1515')
insert into tb_card_member(fmcardno,fclsno,fstate,fvaliddate,fpzh,fkhmc,fcllx,fcmpno,ftotalpoint) values('15000000002',1,'正常','2078-12-31','吉A88888','刘洋','宝来','10001',0)
insert into tb_card_member(fmcardno,fclsno,fstate,fvaliddate,fpzh,fkhmc,fcllx,fcmpno,ftotalpoint) values('15000000003',2,'正常','2078-12-31','浙A12345','张三','宝来','10001',0)
delete from tb_card_itemdetail where fmcardno like '1500000000_'
delete from tb_card_itemdetail_flow where fmcardno like '1500000000_'
delete from tb_card_operate where fmcardno like '1500000000_'
delete from tb_card_discountMx where fmcardno like '1500000000_'
insert into tb_card_itemdetail(fdjh,fmcardno,fpackno,fpackname,fitemno,fitemtype,fitemname,fprice,fqty,fvalidlimit,fcmpno) values('TC1501','15000000001','P15','保养套餐','GS15','工时券','保养工时',1,100,'F','10001')
insert into tb_card_itemdetail(fdjh,fmcardno,fpackno,fpackname,fitemno,fitemtype,fitemname,fprice,fqty,fvalidlimit,fcmpno) values('TC1501','15000000001','P15','保养套餐','DJ15','代金券','维修代金券',1,50,'F','10001')
insert into tb_card_itemdetail(fdjh,fmcardno,fpackno,fpackname,fitemno,fitemtype,fitemname,fprice,fqty,fvalidlimit,fcmpno) values('CZ1501','15000000001','XTCZ0001','现金储值','XJ000001','现金','预充值',1,300,'F','10001')
insert into tb_card_itemdetail(fdjh,fmcardno,fpackno,fpackname,fitemno,fitemtype,fitemname,fprice,fqty,fvalidlimit,fcmpno) values('JF1501','15000000001','','','JF000001','积分','积分',1,1000,'F','10001')
GO
delete from tb_card_discountrule where fcmpno='10001'
insert into tb_card_discountrule(fruleno,fclsno,fxllx,fcllx,fgsdisc,fwxcldisc,fxscldisc,fcmpno) values('R1501','2','','',0.1,0.05,0,'10001')
insert into tb_card_discountrule(fruleno,fclsno,fxllx,fcllx,fgsdisc,fwxcldisc,fxscldisc,fcmpno) values('R1502','1','保养','轿车',0.2,0,0,'10001')
delete from tb_card_discrule where fcmpno='10001'
insert into tb_card_discrule(fruleno,frulemc,fopername,fstoredtype,fclsno,fjsgs,fyhtj,fjfsl,fminmoney,fmaxmoney,fyxts,fcmpno) values('J1501','结算积分','维修保养','积分','','总金额','按比率',10,0,0,365,'10001')
delete from Tb_card_GsqXf where fcmpno='10001'
delete from Tb_card_DjqXf where fcmpno='10001'
delete from Tb_card_JFXf where fcmpno='10001'
insert into Tb_card_DjqXf(fcmpno,fgzmc,fhyjb,fbl) values('10001','金卡代金券','2',10)
insert into Tb_card_JFXf(fcmpno,fgzmc,fhyjb,fgssy,fdhdj,fbl,fcllx,fclxz) values('10001','金卡积分','2','T',0.1,50,'','')
GO
-- the station's Crs, BRADETO and DB2 DMS registrations (the stand-ins' databases CrsDMS, BradetoDMS, infodms)
delete from tb_ywcs where fcsmc in ('Crs用户名','Crs密码','Crs服务器地址','Crs数据库名称','SRT用户名','SRT密码','SRT服务器地址','SRT数据库名称','DMS服务器IP','DMS数据库名')
insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','Crs用户名','dms','')
insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','Crs密码','Dms2026','')
insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','Crs服务器地址','127.0.0.1','')
insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','Crs数据库名称','CrsDMS','')
insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','SRT用户名','dms','')
insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','SRT密码','Dms2026','')
insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','SRT服务器地址','127.0.0.1','')
insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','SRT数据库名称','BradetoDMS','')
insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','DMS服务器IP','127.0.0.1','')
insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','DMS数据库名','infodms','')
