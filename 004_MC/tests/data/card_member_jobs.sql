-- Made-up data for the card and member jobs (station 10001 of 004_MC/db/SVW.sql), in a
-- club database the program has started on once (its tables exist): a clerk who may do member
-- business (login 1301, password 13), two classes, the lists the card form offers, four cars of
-- which two hold cards, a registered card range and two referral business types.
delete from sys_user where fuserid='1301'
delete from sys_right where fuserid='1301'
delete from tb_user where fuserid='1301'
insert into sys_user(fuserid,fname,fpwd) values('1301','张三','13')
insert into sys_right(fuserid,frightcode,frightname,fright,ftype,fdetail,formname,fdisplay) select '1301',frightcode,frightname,'Y',ftype,fdetail,formname,fdisplay from sys_right where fuserid='123456'
insert into tb_user(fuserid,fname) values('1301','张三')
GO
delete from tb_card_class where fcmpno='10001'
insert into tb_card_class(fclsno,fupcore,fcmpno,fclsname,ffwgw) values(1,0,'10001','普通卡','否')
insert into tb_card_class(fclsno,fupcore,fcmpno,fclsname,ffwgw) values(2,1000,'10001','金卡','否')
delete from tb_card_para where fcmpno='10001' and fparatype in ('车辆性质','职业','兴趣爱好')
insert into tb_card_para(fcmpno,fparatype,fparaname,forder) values('10001','车辆性质','私家车','1')
insert into tb_card_para(fcmpno,fparatype,fparaname,forder) values('10001','职业','教师','1')
insert into tb_card_para(fcmpno,fparatype,fparaname,forder) values('10001','兴趣爱好','摄影','1')
insert into tb_card_para(fcmpno,fparatype,fparaname,forder) values('10001','兴趣爱好','旅游','2')
delete from tb_card_process where fcmpno='10001'
insert into tb_card_process(fprocess,fno,fcmpno) values('前台',1,'10001')
delete from tb_zgxx where fzgdm='Z13'
insert into tb_zgxx(fzgdm,fxm,fisfwgw) values('Z13','王顾问','是')
delete from tb_card_operation where fcmpno='10001'
insert into tb_card_operation(fopername,fcmpno,fno) values('新车销售','10001',1)
insert into tb_card_operation(fopername,fcmpno,fno) values('保险续保','10001',2)
GO
delete from tb_cl where fpzh like '苏A1300_' or fpzh like '苏B1300_'
insert into tb_cl(fpzh,fkhh,fkhmc,fdph,fcllx,flxr,flxdh,fmobile,fclxz,flzrq) values('苏A13001','K1301','张一','LSV13000000000001','帕萨特','张一','025-1301','13900001301','私家车','2020-05-01')
insert into tb_cl(fpzh,fkhh,fkhmc,fdph,fcllx,flxr,flxdh,fmobile,fclxz,flzrq) values('苏A13002','K1302','李二','LSV13000000000002','途观','李二','025-1302','13900001302','私家车','2021-06-01')
insert into tb_cl(fpzh,fkhh,fkhmc,fdph,fcllx,flxr,flxdh,fmobile,fclxz,flzrq) values('苏A13003','K1303','王三','LSV13000000000003','朗逸','王三','025-1303','13900001303','私家车','2022-07-01')
insert into tb_cl(fpzh,fkhh,fkhmc,fdph,fcllx,flxr,flxdh,fmobile,fclxz,flzrq) values('苏A13004','K1304','赵四','LSV13000000000004','速腾','赵四','025-1304','13900001304','私家车','2023-08-01')
delete from tb_card_member where fcmpno='10001' and fmcardno like '130000000%'
insert into tb_card_member(fmcardno,fclsno,fissudate,fvaliddate,fstate,fpzh,fdph,fcllx,fkhmc,flxr,fmobile,fcmpno,fpoint,ftotalpoint,fmoney,fpassword) values('13000000001',1,'2024-01-10','2078-12-31','正常','苏A13001','LSV13000000000001','帕萨特','张一','张一','13900001301','10001',120,120,0,'888888')
insert into tb_card_member(fmcardno,fclsno,fissudate,fvaliddate,fstate,fpzh,fdph,fcllx,fkhmc,flxr,fmobile,fcmpno,fpoint,ftotalpoint,fmoney,fpassword) values('13000000002',2,'2024-02-20','2078-12-31','正常','苏A13002','LSV13000000000002','途观','李二','李二','13900001302','10001',300,800,100,'123456')
delete from tb_card_regist where fcmpno='10001'
insert into tb_card_regist(fcmpno,fregno,fbeginno,fendno,fserial) values('10001','R13','13000000001','13000000099','MADEUP130013')
GO
delete from tb_cllx where fcllx in ('帕萨特','途观')
insert into tb_cllx(fcllx,fcxmc) values('帕萨特','帕萨特 1.8T')
insert into tb_cllx(fcllx,fcxmc) values('途观','途观 2.0T')
delete from tb_cl where fpzh in ('苏A13009','苏B13002')
delete from tb_card_car where fcmpno='10001'
delete from tb_card_operate where fcmpno='10001' and fmcardno like '130000000%'
delete from tb_card_recm_operation where fcmpno='10001'
GO
delete from tb_kh where fkhh like 'K130_'
insert into tb_kh(fkhh,fkhmc,fdh,flxr,fpydm) values('K1301','张一','025-1301','张一','ZY')
insert into tb_kh(fkhh,fkhmc,fdh,flxr,fpydm) values('K1302','李二','025-1302','李二','LE')
insert into tb_kh(fkhh,fkhmc,fdh,flxr,fpydm) values('K1303','王三','025-1303','王三','WS')
insert into tb_kh(fkhh,fkhmc,fdh,flxr,fpydm) values('K1304','赵四','025-1304','赵四','ZS')
GO
-- the station's plates start with 苏: the plate boxes are filled with it
delete from tb_ywcs where fcsmc='缺省牌照号'
insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','缺省牌照号','苏','')
GO
-- the 100 stored on card 13000000002 came from a deposit bill
insert into tb_card_operate(fmcardno,foperno,fopertype,fdate,fuser,fcmpno,fclsno,fdpsttype,fconsumemoney,fremark) values('13000000002','240220D0001','会员储值','2024-02-20','张三','10001',2,'储值',100,'首次储值')
GO
-- a settled repair order of 苏A13003 for its service history
delete from tb_jswts where fjsdjh='JS1303'
insert into tb_jswts(fjsdjh,fwtsh,fkhh,fkhmc,fpzh,fywjd,fxlrq,fjsrq,fxllx,fgls,fdph,fzje) values('JS1303','WT1303','K1303','王三','苏A13003','已结算','2025-11-02','2025-11-03','保养',15000,'LSV13000000000003',680)
GO
-- the customer and car edit form (frmCustomerCarManage_Edit): the columns it reads and writes, its
-- province, area and car-nature lists, and customer K1301 with the address it asks for
if not exists (select * from syscolumns where name='farea' and id=object_id('tb_kh')) alter table tb_kh add farea varchar(30) not null default '', fdhqh varchar(10) not null default '', fkhlx varchar(30) not null default '', fsh varchar(30) not null default '', fzh varchar(30) not null default '', fremind varchar(1) not null default 'N', fxsj varchar(30) not null default '', frate decimal(18,2) not null default 0, fwxfljj varchar(30) not null default '', fwxfljjl decimal(18,2) not null default 0, fjtbh varchar(20) not null default '', fjtmc varchar(100) not null default ''
GO
if not exists (select * from syscolumns where name='fhbgl' and id=object_id('tb_cl')) alter table tb_cl add fhbgl decimal(18,2) not null default 0, fxsgls decimal(18,2) not null default 0, fbxkh varchar(30) not null default '', fesc int not null default 0, fxlbz int not null default 0, fspbz int not null default 0, farea varchar(30) not null default '', fcfdphbz varchar(1) not null default ''
GO
if object_id('tb_crmprovince') is null create table tb_crmprovince (fprovinceID int not null, fprovinceName varchar(30) not null default '')
if object_id('tb_crmArea') is null create table tb_crmArea (fAreaID int not null, fAreaName varchar(30) not null default '', fprovinceID int not null)
if object_id('tb_crmclxz') is null create table tb_crmclxz (fclxz varchar(20) not null)
GO
delete from tb_crmprovince
insert into tb_crmprovince(fprovinceID,fprovinceName) values(32,'江苏')
delete from tb_crmArea
insert into tb_crmArea(fAreaID,fAreaName,fprovinceID) values(3201,'南京',32)
delete from tb_crmclxz
insert into tb_crmclxz(fclxz) values('私家车')
update tb_kh set fprovince='江苏',farea='南京',fyb='210000',fdz='中山路1号' where fkhh='K1301'
update tb_cl set fclyt='家庭用车' where fpzh='苏A13001'
GO
