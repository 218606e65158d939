-- The dealer system's tables (the SVW database) and club tables that the program reads and no file creates.
-- Plain T-SQL, run through the SQL Server stand-in: bash stubs/SqlServer/load.sh 004_MC/db/SVW.sql <database>

-- settings (key/value) of the club and its DMS links
if object_id('tb_ywcs') is null create table tb_ywcs (fcstype varchar(20) not null default '', fcsmc varchar(50) not null, fcsvalue varchar(500) not null default '', fsm varchar(100) null)
GO
-- brands, series, car types, repair types and staff, also copied in from the DMS (003_MiteFen and the other connectors)
if object_id('tb_carpp') is null create table tb_carpp (fpxh int null, fpp varchar(50) not null)
GO
if object_id('tb_crmcxdl') is null create table tb_crmcxdl (fpp varchar(50) null, fcxdl varchar(50) not null)
GO
if object_id('tb_cllx') is null create table tb_cllx (fcllx varchar(50) not null, fcxmc varchar(100) null, fcs varchar(50) null, fcrmcxdl varchar(50) null)
GO
if object_id('tb_xllx') is null create table tb_xllx (fxllx varchar(50) not null)
GO
if object_id('tb_zgxx') is null create table tb_zgxx (fzgdm varchar(20) not null, fxm varchar(30) null, fxb varchar(1) null, fisfwgw varchar(10) null, fxlg varchar(1) null, fbm varchar(50) null, fzw varchar(50) null)
GO
-- the dealer system's users (names offered at login and as operators)
if object_id('tb_user') is null create table tb_user (fuserid varchar(8) not null default '', fname varchar(30) not null)
GO
-- bill numbers of 004_MC (modPublic.F_CreatMaxDjh): per kind its letter, the day (yyMMdd) and the last running number
if object_id('tb_card_djbh') is null create table tb_card_djbh (fdjlx varchar(20) not null primary key, fqz varchar(1) not null default '', frq varchar(6) not null default '', flsh int not null default 0)
GO
-- the station the program runs for; CLUB序列号 is the stored serial the licence check reads (empty: not registered)
if not exists (select * from tb_ywcs where fcsmc='维修站名称') insert into tb_ywcs (fcstype, fcsmc, fcsvalue, fsm) values ('CLUB', '维修站名称', '示范汽车服务站', '')
GO
if not exists (select * from tb_ywcs where fcsmc='维修站编号') insert into tb_ywcs (fcstype, fcsmc, fcsvalue, fsm) values ('CLUB', '维修站编号', '10001', '')
GO
if not exists (select * from tb_ywcs where fcsmc='CLUB序列号') insert into tb_ywcs (fcstype, fcsmc, fcsvalue, fsm) values ('CLUB', 'CLUB序列号', '', '')
GO
-- IC-card settlements of work orders (004_MC FrmIcYwjs/FrmIcFYwjs write them; the upgrade adds fclsno)
if object_id('tb_icjsxx') is null create table tb_icjsxx (ickh varchar(30) not null default '', ickhh varchar(20) not null default '', icwts varchar(30) not null default '', icwxz varchar(20) not null default '', icjssj datetime null, icljfy decimal(18,2) not null default 0, icsjfy decimal(18,2) not null default 0, icdqjf decimal(18,2) not null default 0, icsjjf decimal(18,2) not null default 0, icfjsbz varchar(1) not null default 'F', icczy varchar(30) not null default '', fzje decimal(18,2) not null default 0, fgsf decimal(18,2) not null default 0, fclf decimal(18,2) not null default 0, fxse decimal(18,2) not null default 0, fqtf decimal(18,2) not null default 0, fyszk decimal(18,2) not null default 0, fyjsdjh varchar(20) not null default '', fjsrq datetime null, ffjsbz varchar(1) not null default 'F', fjsdjh varchar(20) not null default '', fxsdjh varchar(20) not null default '', fkhh varchar(20) not null default '', fwtsh varchar(20) not null default '', fwxjs varchar(1) not null default '')
GO
-- columns the club writes into the dealer's car and customer records (004_MC FrmInsureNewKH_Jl: new customer car)
if not exists (select * from syscolumns where name='fsbbz' and id=object_id('tb_cl')) alter table tb_cl add fsbbz int not null default 0
GO
if not exists (select * from syscolumns where name='fpydm' and id=object_id('tb_kh')) alter table tb_kh add fpydm varchar(30) not null default ''
GO
