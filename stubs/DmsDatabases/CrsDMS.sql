-- Stands in for the Crs DMS (an outside SQL Server database that 001_Crs reads): the tables and
-- columns the connector queries, with made-up rows. Loaded into database CrsDMS by start.sh.
if object_id('Bas048') is null create table Bas048 (B_id varchar(10) not null, B_nm varchar(50) not null)
GO
if object_id('Bas049') is null create table Bas049 (T_id varchar(10) not null, T_nm varchar(50) not null, B_id varchar(10) null, B_nm varchar(50) null)
GO
if object_id('Bas027') is null create table Bas027 (SP_Type varchar(50) not null)
GO
if object_id('Bas008') is null create table Bas008 (E_id varchar(20) not null, E_nm varchar(30) not null, E_se varchar(4) null)
GO
if object_id('Bas011') is null create table Bas011 (C_id varchar(20) not null, C_sn varchar(100) not null, C_te varchar(30) null, C_pc varchar(30) null, C_Address varchar(200) null, C_lm varchar(30) null)
GO
if object_id('Bas013') is null create table Bas013 (C_id varchar(20) null, C_dp varchar(20) not null, c_zip varchar(10) null, E_nm varchar(30) null, C_BuyDate varchar(10) null, JdDate varchar(10) null, B_id varchar(10) null, T_id varchar(10) null, C_ci varchar(20) null)
GO
if object_id('PlaF_001a') is null create table PlaF_001a (C_id varchar(20) not null, C_cp varchar(20) not null, C_Kh varchar(30) null, Ac_EL varchar(50) null, C_XsJe decimal(18,2) null, C_JsGs decimal(18,2) null, C_JsRq varchar(10) null, C_jc varchar(10) null, E_id varchar(20) null, c_jsqk int not null default 0)
GO
if not exists (select * from Bas048)
insert into Bas048 (B_id, B_nm) select 'B01', '轩逸' union all select 'B02', '奇骏'
GO
if not exists (select * from Bas049)
insert into Bas049 (T_id, T_nm, B_id, B_nm) select 'T01', '轩逸1.6XL', 'B01', '轩逸' union all select 'T02', '奇骏2.0XE', 'B02', '奇骏'
GO
if not exists (select * from Bas027)
insert into Bas027 (SP_Type) select '首保' union all select '一般维修'
GO
if not exists (select * from Bas008)
insert into Bas008 (E_id, E_nm, E_se) select 'E01', '王建国', '男' union all select 'E02', '李秀英', '女'
GO
if not exists (select * from Bas011)
insert into Bas011 (C_id, C_sn, C_te, C_pc, C_Address, C_lm)
select 'K01', '张伟', '021-55501234', '13800001111', '上海市虹口区示范路1号', '张伟'
union all select 'K02', '陈芳', '021-55505678', '13900002222', '上海市闵行区样例路8号', '陈芳'
GO
-- the second car has no plate yet ('无'), so its plate is read from its VIN
if not exists (select * from Bas013)
insert into Bas013 (C_id, C_dp, c_zip, E_nm, C_BuyDate, JdDate, B_id, T_id, C_ci)
select '沪A12345', 'LGBH12E01AY100001', '200080', 'HR16-100001', '2024-03-15', '2024-03-20', 'B01', 'T01', 'K01'
union all select '无', 'LGBM2AE05BY200002', '201100', 'MR20-200002', '2025-06-01', '2025-06-02', 'B02', 'T02', 'K02'
GO
if not exists (select * from PlaF_001a)
insert into PlaF_001a (C_id, C_cp, C_Kh, Ac_EL, C_XsJe, C_JsGs, C_JsRq, C_jc, E_id, c_jsqk)
select 'W2026001', '沪A12345', '张伟', '首保', 120.00, 80.00, '2026-03-02', '2026-03-01', 'E01', 1
union all select 'W2026002', '沪A12345', '张伟', '一般维修', 350.50, 200.00, null, '2026-04-10', 'E02', 0
GO
