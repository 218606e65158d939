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
