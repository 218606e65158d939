-- Made-up data for the package, stored-value, collection and points jobs (station 10001
-- of 004_MC/db/SVW.sql), in a club database the program has started on once (its tables exist):
-- clerk 郑十四 (J14, in the club's and the dealer system's users), class 普通卡, cards 14000000001 (苏A14001, 200 cash, 300 points) and
-- 14000000002 (苏A14002, empty), the business types, a package P14A with a labour and a voucher
-- item, a gift G14 the card 14000000001 can collect, its stored-value bill CZ1401 and a points
-- rule (0 to 10000 points, 0.1 yuan of voucher a point), exchange items (one past its last day, one
-- for class 2 only).
delete from sys_user where fuserid='J14'
insert into sys_user(fuserid,fname,fpwd) values('J14','郑十四','J14')
delete from tb_user where fuserid='J14'
insert into tb_user(fuserid,fname) values('J14','郑十四')
delete from tb_card_class where fcmpno='10001'
insert into tb_card_class(fclsno,fupcore,fcmpno,fclsname,ffwgw) values(1,0,'10001','普通卡','否')
delete from tb_card_member where fmcardno like '1400000000_'
insert into tb_card_member(fmcardno,fclsno,fstate,fvaliddate,fpzh,fkhmc,fcllx,fcmpno,ftotalpoint,fmoney,fpoint) values('14000000001',1,'正常','2030-12-31','苏A14001','周十四','轿车','10001',300,200,300)
insert into tb_card_member(fmcardno,fclsno,fstate,fvaliddate,fpzh,fkhmc,fcllx,fcmpno,ftotalpoint) values('14000000002',1,'正常','2030-12-31','苏A14002','吴十四','轿车','10001',0)
delete from tb_card_operation where fcmpno='10001'
insert into tb_card_operation(fopername,fcmpno,fIsNeedDjh,fDataSource,fsuitablePerson) values('维修保养','10001','否','手工录入','')
insert into tb_card_operation(fopername,fcmpno,fIsNeedDjh,fDataSource,fsuitablePerson) values('会员储值','10001','否','手工录入','')
delete from tb_card_itemdetail where fcmpno='10001'
delete from tb_card_itemdetail_flow where fcmpno='10001'
delete from tb_card_operate where fcmpno='10001'
delete from tb_card_exchange where fcmpno='10001'
insert into tb_card_operate(fmcardno,foperno,fopertype,fdate,fuser,fcmpno,fclsno,fdjh,fmoney,fconsumemoney,fremark,fdpsttype) values('14000000001','CZ1401','会员储值','2026-11-01 10:00','郑十四','10001',1,'',200,200,'开卡储值','储值')
insert into tb_card_itemdetail(fdjh,fmcardno,fpackno,fpackname,fitemno,fitemtype,fitemname,fprice,fqty,fvalidlimit,fcmpno) values('CZ1401','14000000001','XTCZ0001','现金储值','XJ000001','现金','预充值',1,200,'F','10001')
insert into tb_card_itemdetail(fdjh,fmcardno,fpackno,fpackname,fitemno,fitemtype,fitemname,fprice,fqty,fvalidlimit,fcmpno) values('JF1401','14000000001','','','','积分','积分',1,300,'F','10001')
insert into tb_card_itemdetail(fdjh,fmcardno,fpackno,fpackname,fitemno,fitemtype,fitemname,fprice,fqty,fvalidlimit,flimitdate,fcmpno) values('TC1401','14000000001','P14A','保养套餐','G14','礼品','机油滤芯',30,2,'T','2030-12-31','10001')
GO
delete from tb_card_package where fcmpno='10001'
delete from tb_card_packagesetdetail where fcmpno='10001'
insert into tb_card_package(fpackno,fpackname,fisvalid,fcmpno) values('P14A','保养套餐','F','10001')
insert into tb_card_packagesetdetail(fpackno,fpackname,fitemno,fitemtype,fitemname,fqty,fcalcrate,fcalctype,fminmoney,fmaxmoney,fcmpno) values('P14A','保养套餐','GS14','工时券','保养工时',50,2,'',0,0,'10001')
insert into tb_card_packagesetdetail(fpackno,fpackname,fitemno,fitemtype,fitemname,fqty,fcalcrate,fcalctype,fminmoney,fmaxmoney,fcmpno) values('P14A','保养套餐','DJ14','代金券','洗车代金券',30,1,'范围',100,1000,'10001')
delete from tb_card_jfdhfs where fcmpno='10001'
insert into tb_card_jfdhfs(fcmpno,fjf_b,fjf_e,fdhfs,fdj,fday,fperson,fhyjb,fremark) values('10001',0,10000,'代金券',0.1,30,'','','积分换代金券')
delete from tb_card_exchangeitem where fcmpno='10001'
insert into tb_card_exchangeitem(fitem,fpydm,fcmpno,ftype,fvalidlimit,fprice,fpercent,flimitdate,flimitbegin,fclsno,fmaxby,fxllx,fsuitableperson,finventory) values('洗车一次','XCYC','10001','积分','F',20,100,'2026-01-01','2026-01-01','','','','',50)
insert into tb_card_exchangeitem(fitem,fpydm,fcmpno,ftype,fvalidlimit,fprice,fpercent,flimitdate,flimitbegin,fclsno,fmaxby,fxllx,fsuitableperson,finventory) values('冬季检测','DJJC','10001','积分','T',50,100,'2030-12-31','2026-01-01','1','','','',10)
insert into tb_card_exchangeitem(fitem,fpydm,fcmpno,ftype,fvalidlimit,fprice,fpercent,flimitdate,flimitbegin,fclsno,fmaxby,fxllx,fsuitableperson,finventory) values('夏季检测','XJJC','10001','积分','T',50,100,'2026-08-31','2026-06-01','','','','',10)
insert into tb_card_exchangeitem(fitem,fpydm,fcmpno,ftype,fvalidlimit,fprice,fpercent,flimitdate,flimitbegin,fclsno,fmaxby,fxllx,fsuitableperson,finventory) values('金卡抛光','JKPG','10001','现金','F',80,100,'2026-01-01','2026-01-01','2','','','',5)
