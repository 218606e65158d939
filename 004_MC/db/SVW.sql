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
insert into tb_card_djbh(fdjlx,fqz) select k.fdjlx,k.fqz from (select '储值登记' as fdjlx,'A' as fqz union all select '会员兑换','E' union all select '礼品批号','P') k where not exists(select 1 from tb_card_djbh d where d.fdjlx=k.fdjlx)
GO
-- the station the program runs for; CLUB序列号 is the stored serial the licence check reads (empty: not registered)
if not exists (select * from tb_ywcs where fcsmc='维修站名称') insert into tb_ywcs (fcstype, fcsmc, fcsvalue, fsm) values ('CLUB', '维修站名称', '示范汽车服务站', '')
GO
if not exists (select * from tb_ywcs where fcsmc='维修站编号') insert into tb_ywcs (fcstype, fcsmc, fcsvalue, fsm) values ('CLUB', '维修站编号', '10001', '')
GO
if not exists (select * from tb_ywcs where fcsmc='CLUB序列号') insert into tb_ywcs (fcstype, fcsmc, fcsvalue, fsm) values ('CLUB', 'CLUB序列号', '', '')
GO
-- 002_VALRABEX frmDataCollection: DMS master data as the web service sends it (truncated and refilled, columns in the reply's field order)
if object_id('tm_brand') is null create table tm_brand (brand_code varchar(20) not null default '', chinese_name varchar(50) not null default '')
GO
if object_id('tm_series') is null create table tm_series (series_code varchar(20) not null default '', chinese_name varchar(50) not null default '', brand_code varchar(20) not null default '')
GO
if object_id('tm_model') is null create table tm_model (model_code varchar(20) not null default '', chinese_name varchar(100) not null default '', series_code varchar(20) not null default '')
GO
if object_id('tm_employee') is null create table tm_employee (dept_code varchar(20) not null default '', position_code varchar(20) not null default '', employee_no varchar(20) not null default '', employee_name varchar(30) not null default '', gender varchar(4) not null default '', is_service_advisor varchar(4) not null default '')
GO
if object_id('tm_duty_position') is null create table tm_duty_position (position_code varchar(20) not null default '', position_name varchar(50) not null default '')
GO
if object_id('tm_asc_dept') is null create table tm_asc_dept (dept_code varchar(20) not null default '', dept_name varchar(50) not null default '')
GO
if object_id('tm_repair_type') is null create table tm_repair_type (repair_type_code varchar(20) not null default '', repair_type_name varchar(50) not null default '')
GO
if object_id('tm_storage') is null create table tm_storage (storage_code varchar(20) not null default '', storage_name varchar(50) not null default '')
GO
if object_id('tm_booking_type') is null create table tm_booking_type (booking_type_code varchar(10) not null default '', booking_type_name varchar(50) not null default '')
GO
if object_id('QueryDiscountDB') is null create table QueryDiscountDB (balance_no varchar(20) not null default '', ro_no varchar(20) not null default '', license varchar(20) not null default '', labour_amount_discount varchar(12) not null default '', repair_part_discount varchar(12) not null default '')
GO
if object_id('TT_BOOKING_ORDER') is null create table TT_BOOKING_ORDER (booking_order_no varchar(20) not null default '', license varchar(20) not null default '', status varchar(10) not null default '')
GO
if object_id('TM_ASC_NEW_MONTHLY_REPORT') is null create table TM_ASC_NEW_MONTHLY_REPORT (coustometomernuma varchar(20) not null default '', coustometomernumb varchar(20) not null default '', coustometomernumc varchar(20) not null default '', coustometomernumd varchar(20) not null default '', getbestrow varchar(20) not null default '', newcar_customer_faithful_rate varchar(20) not null default '', outcar_customer_faithful_rate varchar(20) not null default '', newcar_keep_rate varchar(20) not null default '', newcar_onekeep_rate varchar(20) not null default '')
GO
if object_id('TT_PART_PERIOD_REPORT') is null create table TT_PART_PERIOD_REPORT (storage_code varchar(20) not null default '', close_amount varchar(20) not null default '', stock_out_cost_amout varchar(20) not null default '', buy_in_amount varchar(20) not null default '')
GO
if object_id('TM_PART_STOCK') is null create table TM_PART_STOCK (storage_code varchar(20) not null default '', part_no varchar(30) not null default '', cost_amount varchar(20) not null default '')
GO
-- months whose KPI (callbacks, bookings) are done (fzxbz='T')
if object_id('KPI_HF') is null create table KPI_HF (fyear int not null, fmonth int not null, fzxbz varchar(1) not null default 'F')
GO
if object_id('KPI_YY') is null create table KPI_YY (fyear int not null, fmonth int not null, fzxbz varchar(1) not null default 'F')
GO
-- club tables frmDataCollection fills from the DMS: stores, departments, positions, booking kinds
if object_id('tb_ck') is null create table tb_ck (fckdm varchar(20) not null, fckmc varchar(50) not null default '')
GO
if object_id('tb_bm') is null create table tb_bm (fbmdm varchar(20) not null, fbmmc varchar(50) not null default '')
GO
if object_id('tb_zw') is null create table tb_zw (fzwmc varchar(50) not null)
GO
if object_id('tb_yylb') is null create table tb_yylb (fyybh varchar(10) not null, fname varchar(50) not null default '')
GO
-- vehicles and customers
if object_id('tb_cl') is null create table tb_cl (fpzh varchar(20) not null default '', fkhh varchar(20) not null default '', fkhmc varchar(100) not null default '', fdph varchar(20) not null default '', ffdjh varchar(30) not null default '', fcllx varchar(50) not null default '', fcxmc varchar(100) not null default '', fcrmcxdl varchar(50) not null default '', fpp varchar(50) not null default '', flzrq datetime null, fgls decimal(18,2) not null default 0, fys varchar(20) not null default '', fgcrq datetime null, fclxz varchar(20) not null default '', fclyt varchar(20) not null default '', flxr varchar(30) not null default '', flxdh varchar(60) not null default '', fwlzk decimal(18,2) not null default 0, fscxlrq datetime null, fnewrq datetime null, fjlrq datetime null, fdhqh varchar(10) not null default '', fmobile varchar(30) not null default '', femail varchar(50) not null default '', fbygls decimal(18,2) not null default 0, fbytxrq datetime null, fbzxsbz int not null default 0, fsfzh varchar(30) not null default '', flxdz varchar(200) not null default '', fyb varchar(10) not null default '', fsex varchar(4) not null default '', fprovince varchar(30) not null default '', fcity varchar(30) not null default '', fbxgsmc varchar(60) not null default '', fbxdqsj datetime null, fbxyskje decimal(18,2) not null default 0, flxbz varchar(200) not null default '', fbxdh varchar(30) not null default '', fjqzzrq datetime null, fxsgw varchar(30) not null default '', fjlr varchar(30) not null default '', fbxksrq datetime null, fbxgls decimal(18,2) not null default 0)
GO
if object_id('tb_kh') is null create table tb_kh (fkhh varchar(20) not null, fkhmc varchar(100) not null default '', flb int not null default 1, fdz varchar(200) not null default '', fdh varchar(60) not null default '', flxr varchar(30) not null default '', fyb varchar(10) not null default '', fprovince varchar(30) not null default '', fcity varchar(30) not null default '', fsfzh varchar(30) not null default '', fbzsm varchar(200) not null default '')
GO
-- repair orders: open ones (tb_wts), settled ones (tb_jswts, tb_jszxx) with their labour (tb_jsxlgw) and parts (tb_wgckmx) lines
if object_id('tb_wts') is null create table tb_wts (fwtsh varchar(20) not null, fxllxmain varchar(20) not null default '', fxllx varchar(50) not null default '', fywjd varchar(30) not null default '', fxlrq datetime null, fkhh varchar(20) not null default '', fkhmc varchar(100) not null default '', fpzh varchar(20) not null default '', fcllx varchar(50) not null default '', fgls decimal(18,2) not null default 0, fzje decimal(18,2) not null default 0, fwxflje decimal(18,2) not null default 0, ffdjh varchar(30) not null default '', fdph varchar(20) not null default '', flzrq datetime null)
GO
if object_id('tb_jswts') is null create table tb_jswts (fjsdjh varchar(20) not null, fwtsh varchar(20) not null default '', fkhh varchar(20) not null default '', fkhmc varchar(100) not null default '', fpzh varchar(20) not null default '', fywjd varchar(30) not null default '', fxlrq datetime null, fjcrq datetime null, fjsrq datetime null, fxllxmain varchar(20) not null default '', fxllx varchar(50) not null default '', fgls decimal(18,2) not null default 0, fdph varchar(20) not null default '', fjgbz varchar(1) not null default '', fwxflje decimal(18,2) not null default 0, fxlgsdj decimal(18,2) not null default 0, fcllx varchar(50) not null default '', ffdjh varchar(30) not null default '', flzrq datetime null, ffjsbz varchar(1) not null default 'F', fjqbz varchar(1) not null default '', fzje decimal(18,2) not null default 0, fyszk decimal(18,2) not null default 0, fjgrq datetime null, fsjjcrq datetime null, fgsyhl decimal(18,2) not null default 1, fxlclyhl decimal(18,2) not null default 1, deliverer varchar(30) not null default '', deliverer_phone varchar(20) not null default '', deliverer_mobile varchar(20) not null default '')
GO
if object_id('tb_jszxx') is null create table tb_jszxx (fjsdjh varchar(20) not null, fwtsh varchar(20) not null default '', fyjsdjh varchar(20) not null default '', fkhh varchar(20) not null default '', fkhmc varchar(100) not null default '', fpzh varchar(20) not null default '', fxllxmain varchar(20) not null default '', fxllx varchar(50) not null default '', fjsrq datetime null, fjqrq datetime null, fywjd varchar(30) not null default '', ffjsbz varchar(1) not null default 'F', fzje decimal(18,2) not null default 0, fclf decimal(18,2) not null default 0, fgsf decimal(18,2) not null default 0, fxse decimal(18,2) not null default 0, fqtf decimal(18,2) not null default 0, fjmje decimal(18,2) not null default 0, ffjfy decimal(18,2) not null default 0, fskje decimal(18,2) not null default 0, fzxcost decimal(18,2) not null default 0, fxlcost decimal(18,2) not null default 0, fxscost decimal(18,2) not null default 0)
GO
if object_id('tb_jsxlgw') is null create table tb_jsxlgw (fjsdjh varchar(20) not null, fwtsh varchar(20) not null default '', fgwh varchar(20) not null default '', fxlnr varchar(100) not null default '', fxlgs decimal(18,2) not null default 0, fxlg varchar(30) not null default '', fsp varchar(10) not null default '')
GO
if object_id('tb_wgckmx') is null create table tb_wgckmx (fjsdjh varchar(20) not null, fdjh varchar(20) not null default '', fckdm varchar(20) not null default '', fpjdm varchar(30) not null default '', fpjmc varchar(100) not null default '', fjldw varchar(10) not null default '', fsl decimal(18,2) not null default 0, fgj decimal(18,2) not null default 0, fgjje decimal(18,2) not null default 0, fdj decimal(18,2) not null default 0, fje decimal(18,2) not null default 0, fjsr varchar(30) not null default '', fsp varchar(10) not null default '')
GO
-- IC-card settlements of work orders (004_MC FrmIcYwjs/FrmIcFYwjs write them; the upgrade adds fclsno)
if object_id('tb_icjsxx') is null create table tb_icjsxx (ickh varchar(30) not null default '', ickhh varchar(20) not null default '', icwts varchar(30) not null default '', icwxz varchar(20) not null default '', icjssj datetime null, icljfy decimal(18,2) not null default 0, icsjfy decimal(18,2) not null default 0, icdqjf decimal(18,2) not null default 0, icsjjf decimal(18,2) not null default 0, icfjsbz varchar(1) not null default 'F', icczy varchar(30) not null default '', fzje decimal(18,2) not null default 0, fgsf decimal(18,2) not null default 0, fclf decimal(18,2) not null default 0, fxse decimal(18,2) not null default 0, fqtf decimal(18,2) not null default 0, fyszk decimal(18,2) not null default 0, fyjsdjh varchar(20) not null default '', fjsrq datetime null, ffjsbz varchar(1) not null default 'F', fjsdjh varchar(20) not null default '', fxsdjh varchar(20) not null default '', fkhh varchar(20) not null default '', fwtsh varchar(20) not null default '', fwxjs varchar(1) not null default '')
GO
-- columns the club writes into the dealer's car and customer records (004_MC FrmInsureNewKH_Jl: new customer car)
if not exists (select * from syscolumns where name='fsbbz' and id=object_id('tb_cl')) alter table tb_cl add fsbbz int not null default 0
GO
if not exists (select * from syscolumns where name='fpydm' and id=object_id('tb_kh')) alter table tb_kh add fpydm varchar(30) not null default ''
GO
-- columns a card settlement and its undo write into the dealer's settled orders (004_MC FrmIcYwjs, FrmIcYwjs_WK, FrmIcFYwjs, FrmIcFYwjs_WK)
if not exists (select * from syscolumns where name='fxsdjh' and id=object_id('tb_jswts')) alter table tb_jswts add fxsdjh varchar(20) not null default '', ficjsbz varchar(1) not null default 'F', fremark varchar(500) not null default '', fcarddjq decimal(18,2) not null default 0, fcardgsq decimal(18,2) not null default 0, fcardje decimal(18,2) not null default 0, fcardjf decimal(18,2) not null default 0
GO
if not exists (select * from syscolumns where name='fxsdjh' and id=object_id('tb_jszxx')) alter table tb_jszxx add fxsdjh varchar(20) not null default '', fjsyh varchar(30) not null default '', fse decimal(18,2) not null default 0, fjsfs varchar(20) not null default '', fjsdm varchar(20) not null default '', fkpje decimal(18,2) not null default 0, fzxxsje decimal(18,2) not null default 0, fcarddjq decimal(18,2) not null default 0, fcardgsq decimal(18,2) not null default 0, fcardje decimal(18,2) not null default 0, fcardjf decimal(18,2) not null default 0, fyzxcost decimal(18,2) not null default 0, fyxlcost decimal(18,2) not null default 0
GO
