-- Stands in for the DMS of 007_BRADETO (an outside SQL Server database): the tables and columns
-- the connector queries (its view as a table), with made-up rows. Loaded into database BradetoDMS by start.sh.
if object_id('svcc02') is null create table svcc02 (cgsh varchar(10) not null, Ccp varchar(20) not null, Ccpsm varchar(50) not null default '')
GO
if object_id('svcc04') is null create table svcc04 (cgsh varchar(10) not null, ccxdm varchar(20) not null, ccxmc varchar(100) not null, ccp varchar(20) not null, ltybs char(1) not null default '0')
GO
if object_id('svcc90') is null create table svcc90 (cwtslb char(1) not null, clbsm varchar(50) not null)
GO
if object_id('SYSC01') is null create table SYSC01 (Cczydm varchar(20) not null, Cczymc varchar(30) not null, ltybs int not null default 0)
GO
if object_id('crmc03') is null create table crmc03 (ckhlb varchar(10) not null, ckhlbsm varchar(20) not null)
GO
if object_id('crmc04') is null create table crmc04 (cdph varchar(20) not null, cpzh varchar(20) not null default '', cyb varchar(10) null, cfdjh varchar(30) null, dgcrq datetime null, dlzrq datetime null, dbxjzrq datetime null, ccxdm varchar(20) null, ckhmc varchar(100) not null, cdh varchar(30) null, cyddh varchar(30) null, ckhdm varchar(30) null, ckhdz varchar(200) null, clxr varchar(30) null, djdrq datetime null, ckhlb varchar(10) null, ltybs int not null default 0)
GO
-- repair orders: the connector reads them from view v_svc300_01_all; the stand-in keeps them as a table of that name
if object_id('v_svc300_01_all') is null create table v_svc300_01_all (cwtsbh varchar(20) not null, cpzh varchar(20) not null, cdph varchar(20) not null, clxr varchar(30) null, nysclf decimal(18,2) not null default 0, nysgsf decimal(18,2) not null default 0, djsrq datetime null, dsxrq datetime null, cfwgwxm varchar(30) null, cwxzt int not null default 0)
GO
if not exists (select * from svcc02)
insert into svcc02 (cgsh, Ccp, Ccpsm) select '01', 'VW', '大众' union all select '01', 'AUDI', '奥迪' union all select '02', 'VW', '大众' union all select '01', 'X', ''
GO
-- the third model is no longer in use (ltybs 1)
if not exists (select * from svcc04)
insert into svcc04 (cgsh, ccxdm, ccxmc, ccp, ltybs)
select '01', 'FV7160', '宝来1.6', 'VW', '0'
union all select '01', 'FV7161', '宝来1.6自动', 'VW', '0'
union all select '01', 'FV7200', 'A4L 2.0T', 'AUDI', '0'
union all select '01', 'FV7140', '捷达1.4', 'VW', '1'
GO
if not exists (select * from svcc90)
insert into svcc90 (cwtslb, clbsm) select 'B', '保养' union all select 'M', '保养' union all select 'R', '维修'
GO
if not exists (select * from SYSC01)
insert into SYSC01 (Cczydm, Cczymc, ltybs) select 'S01', '赵强', 0 union all select 'S02', '孙丽', 0 union all select 'S03', '周离职', 1
GO
if not exists (select * from crmc03)
insert into crmc03 (ckhlb, ckhlbsm) select '1', '私家车' union all select '2', '单位车'
GO
-- the second car has no plate yet, so its plate is read from its VIN
if not exists (select * from crmc04)
insert into crmc04 (cdph, cpzh, cyb, cfdjh, dgcrq, dlzrq, dbxjzrq, ccxdm, ckhmc, cdh, cyddh, ckhdm, ckhdz, clxr, djdrq, ckhlb, ltybs)
values ('LFV2A21K5D3000001', '吉A88888', '130000', 'CSS000001', '2023-05-18', '2023-05-20', '2026-05-19', 'FV7160', '刘洋', '0431-8880001', '13611110001', '220102198001010011', '长春市朝阳区示范街2号', '刘洋', '2023-05-20', '1', 0),
('LFV3A28W7E3000002', '', '130000', 'CUH000002', '2025-09-01', '2025-09-03', '2026-09-02', 'FV7200', '长春示范物流有限公司', '0431-8880002', '13622220002', '*', '长春市南关区样例路6号', '黄敏', '2025-09-03', '2', 0)
GO
if not exists (select * from v_svc300_01_all)
insert into v_svc300_01_all (cwtsbh, cpzh, cdph, clxr, nysclf, nysgsf, djsrq, dsxrq, cfwgwxm, cwxzt)
values ('B26030001', '吉A88888', 'LFV2A21K5D3000001', '刘洋', 260.00, 150.00, '2026-03-05', '2026-03-05', '赵强', 1),
('R26040002', '吉A88888', 'LFV2A21K5D3000001', '刘洋', 880.00, 420.00, null, '2026-04-12', '孙丽', 0)
GO
