-- Made-up data for the query, analysis, parameter and message jobs (station 10001 of
-- 004_MC/db/SVW.sql), in a club database the program has started on once (its tables exist):
-- two classes, two members with cards 16000000001 (苏A16001) and 16000000002 (苏A16002), their
-- card operations, a referral of each, package items of the first card, repair types and car types.
delete from tb_card_class where fcmpno='10001'
insert into tb_card_class(fclsno,fupcore,fcmpno,fclsname,ffwgw) values(1,0,'10001','普通卡','否')
insert into tb_card_class(fclsno,fupcore,fcmpno,fclsname,ffwgw) values(2,1000,'10001','金卡','否')
delete from tb_card_member where fmcardno like '1600000000_'
insert into tb_card_member(fmcardno,fclsno,fstate,fvaliddate,fpzh,fkhmc,fdph,fcmpno,ftotalpoint) values('16000000001',1,'正常','2078-12-31','苏A16001','周一','LSV16000000000001','10001',300)
insert into tb_card_member(fmcardno,fclsno,fstate,fvaliddate,fpzh,fkhmc,fdph,fcmpno,ftotalpoint) values('16000000002',2,'正常','2078-12-31','苏A16002','吴二','LSV16000000000002','10001',1200)
delete from tb_card_operate where fcmpno='10001'
insert into tb_card_operate(fmcardno,foperno,fopertype,fdate,fuser,freason,fcmpno,fclsno,fmoney,fremark) values('16000000001','FK1601','发卡','2026-03-01 09:00','张三','','10001',1,100,'新车赠卡')
insert into tb_card_operate(fmcardno,foperno,fopertype,fdate,fuser,freason,fcmpno,fclsno,fmoney,fremark) values('16000000002','FK1602','发卡','2026-03-02 10:00','李四','','10001',2,200,'')
insert into tb_card_operate(fmcardno,foperno,fopertype,fdate,fuser,freason,fcmpno,fclsno,fmoney,fremark) values('16000000001','GS1601','挂失','2026-04-05 11:00','张三','钱包丢失','10001',1,0,'')
insert into tb_card_operate(fmcardno,foperno,fopertype,fdate,fuser,freason,fcmpno,fclsno,fmoney,fremark) values('16000000001','CZ1601','会员储值','2026-04-06 11:00','张三','','10001',1,500,'')
GO
delete from tb_card_recm_operation where fcmpno='10001'
insert into tb_card_recm_operation(foperationid,foperationtype,fregister,fregistedate,frecmpzh,frecmperson,fconcid,fcmpno,fbzsm) values('JS1601','新车销售','张三','2026-05-01','苏A16001','周一','HT-1601','10001','介绍同事买车')
insert into tb_card_recm_operation(foperationid,foperationtype,fregister,fregistedate,frecmpzh,frecmperson,fconcid,fcmpno,fbzsm) values('JS1602','保险续保','张三','2026-05-02','苏A16001','周一','BX-1602','10001','')
insert into tb_card_recm_operation(foperationid,foperationtype,fregister,fregistedate,frecmpzh,frecmperson,fconcid,fcmpno,fbzsm) values('JS1603','新车销售','李四','2026-06-01','苏A16002','吴二','HT-1603','10001','')
delete from tb_card_itemdetail_flow where fcmpno='10001'
insert into tb_card_itemdetail_flow(fno,fmcardno,fpackno,fitemtype,fitemname,fprice,fqty,fvalidlimit,flimitdate,fczy,fconsumetype,fconsumetime,fcmpno) values(1,'16000000001','TC1601','工时券','保养工时',100,2,'T','2026-12-31','张三','发放','2026-05-01 09:00','10001')
insert into tb_card_itemdetail_flow(fno,fmcardno,fpackno,fitemtype,fitemname,fprice,fqty,fvalidlimit,fczy,fconsumetype,fconsumetime,fcmpno) values(2,'16000000001','TC1601','代金券','洗车券',20,5,'F','张三','发放','2026-05-01 09:00','10001')
delete from tb_card_discountrule where fcmpno='10001'
delete from tb_card_operatetype where fcmpno='10001'
insert into tb_card_operatetype(fcmpno,fpxh,foperatetype) values('10001','1','发卡')
insert into tb_card_operatetype(fcmpno,fpxh,foperatetype) values('10001','2','挂失')
GO
delete from tb_xllx where fxllx in ('保养','钣喷')
insert into tb_xllx(fxllx) values('保养')
insert into tb_xllx(fxllx) values('钣喷')
delete from sys_user where fuserid in ('1601','1602')
delete from sys_right where fuserid in ('1601','1602')
delete from sys_user where fuserid='Z16'
delete from sys_right where fuserid='Z16'
delete from tb_zgxx where fzgdm='Z16'
insert into tb_zgxx(fzgdm,fxm,fbm,fzw,fisfwgw) values('Z16','王顾问','售后','顾问','是')
delete from tb_ywcs where fcsmc in ('累计积分升级','默认发卡有效期')
GO
delete from tb_jswts where fjsdjh like 'JS16%'
insert into tb_jswts(fjsdjh,fwtsh,fpzh,fywjd,fxllx,fxlrq,fjsrq,fzje,ffjsbz) values('JS16051','WT16051','苏A16001','前台','保养','2026-05-10','2026-05-10 10:00',500,'F')
insert into tb_jswts(fjsdjh,fwtsh,fpzh,fywjd,fxllx,fxlrq,fjsrq,fzje,ffjsbz) values('JS16061','WT16061','苏A16002','前台','钣喷','2026-06-20','2026-06-20 15:00',800,'F')
insert into tb_jswts(fjsdjh,fwtsh,fpzh,fywjd,fxllx,fxlrq,fjsrq,fzje,ffjsbz) values('JS16062','WT16062','苏A16002','前台','保养','2026-06-21','2026-06-21 15:00',900,'T')
GO
delete from tb_card_para where fcmpno='10001' and fparatype in ('短信','短信类别','生日祝福')
insert into tb_card_para(fcmpno,fparatype,fparaname,fremark,forder) values('10001','短信类别','生日祝福','','1')
insert into tb_card_para(fcmpno,fparatype,fparaname,fremark,forder) values('10001','生日祝福','客户名称','[khmc]','1')
delete from sys_info_model where ftype='生日祝福'
delete from tb_sendmessage where fmcardno like '1600000000_'
insert into tb_sendmessage(fcmpno,ftype,fsubject,fcontent,fsendmobile,fkhmc,fpzh,fmobile,fsendtime,fsendperson,fdxph,fstatus,fmcardno) values('10001','生日祝福','生日','周一生日快乐','13900001601','周一','苏A16001','13900001601','2026-12-01 09:00','张三','P1601',0,'16000000001')
insert into tb_sendmessage(fcmpno,ftype,fsubject,fcontent,fsendmobile,fkhmc,fpzh,fmobile,fsendtime,fsendperson,fdxph,fstatus,fmcardno) values('10001','生日祝福','生日','吴二生日快乐','1390000','吴二','苏A16002','1390000','2026-12-02 09:00','张三','P1602',1,'16000000002')
delete from tb_card_para where fcmpno='10001' and fparatype in ('职业','兴趣爱好')
delete from tb_xllx where fxllx in ('首保','首次保养')
delete from tb_cllx where fcllx in ('朗逸1.6','明锐1.4T','速腾1.4T')
delete from tb_carpp where fpp in ('大众','斯柯达')
delete from tb_crmcxdl where fcxdl in ('朗逸','明锐')
insert into tb_carpp(fpxh,fpp) values('1','大众')
insert into tb_crmcxdl(fcxdl,fpp) values('朗逸','大众')
delete from tb_card_discrule where fcmpno='10001'
delete from tb_card_jfdhfs where fcmpno='10001'
delete from tb_card_jfxf where fcmpno='10001'
delete from tb_card_gsqxf where fcmpno='10001'
delete from tb_card_djqxf where fcmpno='10001'
delete from tb_card_item where fcmpno='10001'
delete from tb_card_itemset where fcmpno='10001'
delete from tb_card_itemtype where fcmpno='10001'
insert into tb_card_itemtype(fitemtype,fcmpno,fpxh) values('礼品','10001','1')
insert into tb_card_itemtype(fitemtype,fcmpno,fpxh) values('工时券','10001','2')
delete from tb_card_packagedetail_new where fpackno in (select fpackno from tb_card_package_new where fclsno in ('1','2'))
delete from tb_card_package_new where fclsno in ('1','2')
insert into tb_card_item(fitemno,fitemname,fitemtype,fcmpno,fitempydm) values('GSQ00001','工时券','工时券','10001','GSQ')
insert into tb_card_item(fitemno,fitemname,fitemtype,fcmpno,fitempydm) values('GSQ00002','保养工时','工时券','10001','BYGS')
delete from tb_card_packagedetail where fcmpno='10001'
delete from tb_card_packagesetdetail where fcmpno='10001'
delete from tb_card_package where fcmpno='10001'
GO
delete from tb_ywcs where fcsmc='套餐到期提醒'
insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','套餐到期提醒','T:30','张三|')
delete from tb_card_itemdetail where fmcardno like '1600000000_'
insert into tb_card_itemdetail(fno,fmcardno,fitemno,fitemtype,fitemname,fprice,fqty,fvalidlimit,flimitdate,ftxzt,fcmpno) values(1,'16000000001','GSQ00001','工时券','工时券',1,200,'T',dateadd(day,10,getdate()),'F','10001')
insert into tb_card_itemdetail(fno,fmcardno,fitemno,fitemtype,fitemname,fprice,fqty,fvalidlimit,flimitdate,ftxzt,fcmpno) values(2,'16000000002','DJQ00001','代金券','代金券',1,50,'T',dateadd(day,60,getdate()),'F','10001')
insert into tb_card_itemdetail(fno,fmcardno,fitemno,fitemtype,fitemname,fprice,fqty,fvalidlimit,flimitdate,ftxzt,fcmpno) values(3,'16000000002','JF000001','积分','积分',1,300,'T',dateadd(day,5,getdate()),'T','10001')
delete from tb_jszxx where fjsdjh like 'JS16%'
insert into tb_jszxx(fjsdjh,fwtsh,fpzh,fjsrq,fzje,ffjsbz) values('JS16061','WT16061','苏A16002','2026-06-20 15:00',800,'F')
insert into tb_jszxx(fjsdjh,fwtsh,fpzh,fjsrq,fzje,ffjsbz) values('JS16062','WT16062','苏A16002','2026-06-21 15:00',900,'T')
-- two car sales orders with an insurance sale: XS1601 has its gifts (fylpbz) but not its insurance
-- (fbxtjbz) done, XS1602 the other way round
if object_id('tb_carxsd') is null create table tb_carxsd (fxsdh varchar(20) not null, fqdrq datetime null, fxsgw varchar(30) not null default '', fcmpno varchar(8) not null, ftype varchar(20) not null default '', fzfbz char(1) not null default 'F', fcjbz char(1) not null default '', fhxbz char(1) not null default 'F', fylpbz char(1) not null default 'F', fbxtjbz char(1) not null default 'F')
if object_id('tb_carbxxs') is null create table tb_carbxxs (fxsdh varchar(20) not null, fcmpno varchar(8) not null)
if object_id('tb_carkhxx') is null create table tb_carkhxx (fxsdh varchar(20) not null, fcmpno varchar(8) not null, fkhmc varchar(120) not null default '', fdph varchar(17) not null default '')
if object_id('tb_carsqshxm') is null create table tb_carsqshxm (fdjh varchar(20) not null, fcmpno varchar(8) not null, fywlx varchar(20) not null default '', fthbz char(1) not null default 'F', fclshbz char(1) not null default 'F')
delete from tb_carxsd where fxsdh like 'XS16%'
delete from tb_carbxxs where fxsdh like 'XS16%'
delete from tb_carkhxx where fxsdh like 'XS16%'
insert into tb_carxsd(fxsdh,fqdrq,fxsgw,fcmpno,ftype,fcjbz,fylpbz,fbxtjbz) values('XS1601','2026-06-01','张三','10001','整车销售','2','T','F')
insert into tb_carxsd(fxsdh,fqdrq,fxsgw,fcmpno,ftype,fcjbz,fylpbz,fbxtjbz) values('XS1602','2026-06-02','张三','10001','整车销售','2','F','T')
insert into tb_carbxxs(fxsdh,fcmpno) select fxsdh,fcmpno from tb_carxsd where fxsdh like 'XS16%'
insert into tb_carkhxx(fxsdh,fcmpno,fkhmc) values('XS1601','10001','周一')
insert into tb_carkhxx(fxsdh,fcmpno,fkhmc) values('XS1602','10001','吴二')
GO
delete from sys_right where fuserid='1602'
delete from sys_daywork where fuserid='1602'
insert into sys_right(fuserid,frightcode,frightname,fright,ftype,fdetail,formname,fdisplay) select '1602',frightcode,frightname,case when frightcode in ('C4080','C4085') then 'Y' else 'N' end,ftype,fdetail,formname,fdisplay from sys_right where fuserid='123456'
