-- Stand-in for the dealer's IBM DB2 DMS database (infodms) that 003_MiteFen reads over ODBC:
-- the tables and columns its queries name, with made-up rows. Loaded by stubs/DB2/start.sh into PostgreSQL.
create table TM_SYSTEM_STATUS (STATUS_CODE integer primary key, STATUS_DESC varchar(60));
insert into TM_SYSTEM_STATUS values
 (10041001,'是'),(10041002,'否'),(10061001,'男'),(10061002,'女'),(10061003,'未知'),
 (10131001,'家庭用车'),(10131002,'公务用车'),(10141001,'私家车'),(10141002,'公务车'),
 (20011001,'浙江省'),(20021001,'杭州市'),(20031001,'西湖区'),(20031002,'拱墅区'),
 (21021001,'在修'),(21021003,'已结算'),(21031001,'保养凭证'),(21031002,'索赔凭证');

create table TM_USER (USER_ID integer primary key, USER_NAME varchar(30));
insert into TM_USER values (1,'管理员'),(2,'前台小周');

create table TM_BRAND (BRAND_CODE varchar(10) primary key, BRAND_NAME varchar(30));
insert into TM_BRAND values ('B01','大众'),('B02','斯柯达'),('B03','大众');

create table TM_SERIES (SERIES_CODE varchar(10) primary key, SERIES_NAME varchar(30), BRAND_CODE varchar(10));
insert into TM_SERIES values ('S01','朗逸','B01'),('S02','明锐','B02');

create table TM_MODEL (MODEL_CODE varchar(20) primary key, MODEL_NAME varchar(60), SERIES_CODE varchar(10), BRAND_CODE varchar(10));
insert into TM_MODEL values ('M001','朗逸 1.6L 自动舒适版','S01','B01'),('M002','明锐 1.4T 豪华版','S02','B02');

create table TM_REPAIR_TYPE (REPAIR_TYPE_CODE varchar(10) primary key, REPAIR_TYPE_NAME varchar(30), R_TYPE_GROUP_CODE varchar(10));
insert into TM_REPAIR_TYPE values ('R01','定期保养','G1'),('R03','一般维修','G2'),('R02','一般维修','G2');

create table TM_EMPLOYEE (EMPLOYEE_NO varchar(10) primary key, EMPLOYEE_NAME varchar(30), GENDER integer,
 IS_SERVICE_ADVISOR integer, IS_TECHNICIAN integer);
insert into TM_EMPLOYEE values ('E001','王五',10061001,10041001,10041002),('E002','赵六',10061002,10041002,10041001);

create table TM_OWNER (OWNER_NO varchar(10) primary key, OWNER_NAME varchar(60), OWNER_SPELL varchar(20),
 CONTACTOR_NAME varchar(30), CONTACTOR_PHONE varchar(20), CONTACTOR_MOBILE varchar(20), CONTACTOR_CREDIT varchar(20),
 CONTACTOR_PROVINCE integer, CONTACTOR_CITY integer, CONTACTOR_DISTRICT integer, CONTACTOR_ZIP_CODE varchar(10),
 CONTACTOR_ADDRESS varchar(100), CONTACTOR_EMAIL varchar(60));
insert into TM_OWNER values
 ('O0001','张三','ZS','张三','0571-88001234','13800000101','330106198001010011',20011001,20021001,20031001,'310012','杭州市西湖区文三路1号','zs@example.com'),
 ('O0002','杭州某某贸易有限公司','HZMMMY','李四','0571-88005678','13800000102','91330100MA0000000X',20011001,20021001,20031002,'310011','杭州市拱墅区湖墅南路2号',null);

create table TM_VEHICLE (VIN varchar(17) primary key, OWNER_NO varchar(10), LICENSE varchar(20), ENGINE_NO varchar(20),
 GEAR_BOX varchar(20), COLOR varchar(20), MILEAGE numeric(18,2), TOTAL_CHANGE_MILEAGE numeric(18,2),
 WRT_BEGIN_DATE timestamp, WRT_BEGIN_MILEAGE numeric(18,2), LAST_MAINTAIN_DATE timestamp,
 IS_FIRST_MAINTENANCE integer, IS_CLAIM integer, IS_MAINTAIN integer, IS_SELF_COMPANY integer,
 SALES_DATE timestamp, LICENSE_DATE timestamp, VEHICLE_PURPOSE integer, BUSINESS_KIND integer,
 MEMBER_NO varchar(20), PRE_PAY numeric(18,2), INSURANCE_BEGIN_DATE timestamp, INSURANCE_END_DATE timestamp,
 DELIVERER varchar(30), DELIVERER_GENDER integer, DELIVERER_PHONE varchar(20), DELIVERER_MOBILE varchar(20),
 MODEL_CODE varchar(20), DELIVERER_ADDRESS varchar(100), ZIP_CODE varchar(10), FOUND_DATE timestamp,
 VEHICLE_REMARK varchar(100), CREATE_BY integer, UPDATE_DATE timestamp);
insert into TM_VEHICLE values
 ('LSVAB2180E2100001','O0001','浙A12345','EA111-0001','09G-0001','白色',23500,0,'2024-03-10',0,'2026-09-01',
  10041002,10041002,10041001,10041001,'2024-03-10','2024-03-15',10141001,10131001,'VIP0001',0,'2026-03-16','2027-03-15',
  '张三',10061001,'0571-88001234','13800000101','M001','杭州市西湖区文三路1号','310012','2024-03-10','',1,'2026-09-01'),
 ('LSVCD4180F2200002','O0002',null,'EA211-0002','0AM-0002','黑色',61200,5000,'2022-06-01',0,'2026-10-20',
  10041002,10041001,10041001,10041002,'2022-06-01','2022-06-05',10141002,10131002,null,500,'2026-06-06','2027-06-05',
  '李四',10061001,'0571-88005678','13800000102','M002','杭州市拱墅区湖墅南路2号','310011','2022-06-01','公司车',2,'2026-10-20');

create table TM_CUSTOMER_VEHICLE (VIN varchar(17), CUSTOMER_ID varchar(10), CUSTOMER_NAME varchar(60), CUSTTYPE varchar(10),
 CARD_NO varchar(20), CONTACTOR_NAME varchar(30), CUS_GENDER varchar(4), PHONE varchar(20), MOBILE varchar(20),
 CERTIFICATE_NO varchar(20), COLOR_CODE varchar(20), KILOS numeric(18,2), MODEL_CODE varchar(20), INVTIME timestamp,
 PROVINCE varchar(20), CITY varchar(20), TOWN varchar(20), CUSTOMER_ZONE_NUM varchar(10), CREATE_DATE timestamp, UPDATE_DATE timestamp);
insert into TM_CUSTOMER_VEHICLE values
 ('LFV3A23C0G3300003','C0003','王芳','个人','VIP0003','王芳','女','0571-86660003','13800000103','330102199002020022','红色',null,'M001','2026-11-28',
  '浙江省','杭州市','上城区','310002','2026-11-28','2026-11-28'),
 ('LSVAB2180E2100001','C0001','张三','个人','VIP0001','张三','男','0571-88001234','13800000101','330106198001010011','白色',10,'M001','2024-03-10',
  '浙江省','杭州市','西湖区','310012','2024-03-10','2024-03-10');

create table TT_REPAIR_ORDER (RO_NO varchar(20) primary key, RO_REPAIR_TYPE_NAME varchar(30), SERVICE_ADVISOR varchar(10),
 RO_CREATE_DATE timestamp, END_TIME_SUPPOSED timestamp, OWNER_NO varchar(10), OWNER_NAME varchar(60), VIN varchar(17),
 ENGINE_NO varchar(20), MODEL_CODE varchar(20), LICENSE varchar(20), TOTAL_MILEAGE numeric(18,2), DELIVERER varchar(30),
 DELIVERER_PHONE varchar(20), DELIVERER_MOBILE varchar(20), COMPLETE_TAG integer, COMPLETE_TIME timestamp,
 LABOUR_PRICE numeric(18,2), LABOUR_AMOUNT numeric(18,2), REPAIR_PART_AMOUNT numeric(18,2), SALES_PART_AMOUNT numeric(18,2),
 REPAIR_AMOUNT numeric(18,2), MEMBER_NO varchar(20), RO_TROUBLE_DESC varchar(200), CHECK_RESULT varchar(200),
 PRE_JUDGE varchar(200), CHECK_CODE varchar(20), VOUCHER_TYPE integer, RO_STATUS integer, MAKE_UNABLE_REASON varchar(100));
insert into TT_REPAIR_ORDER values
 ('RO2026120001','定期保养','E001','2026-12-01 09:10','2026-12-01 12:00','O0001','张三','LSVAB2180E2100001','EA111-0001','M001','浙A12345',
  23500,'张三','0571-88001234','13800000101',10041001,'2026-12-01 11:30',120,300,420,0,720,'VIP0001','3万公里保养','正常','更换机油机滤','BY01',21031001,21021003,null),
 ('RO2026120002','一般维修','E001','2026-12-05 14:00','2026-12-06 18:00','O0002','杭州某某贸易有限公司','LSVCD4180F2200002','EA211-0002','M002',null,
  61200,'李四','0571-88005678','13800000102',10041002,null,120,240,0,0,240,null,'刹车异响','刹车片磨损','更换刹车片','',null,21021001,null),
 ('RO2026120003','一般维修','E001','2026-12-06 10:00',null,'O0002','杭州某某贸易有限公司','LSVCD4180F2200002','EA211-0002','M002',null,
  61300,'李四','0571-88005678','13800000102',10041002,null,120,0,0,0,0,null,'误开','','','',null,21021001,'重复开单');

create table TT_BALANCE_ACCOUNTS (BALANCE_NO varchar(20) primary key, BALANCE_BUSINESS_NO varchar(20), LAST_BALANCE_NO varchar(20),
 CANCEL_BALANCE_EXPLAIN varchar(100));
insert into TT_BALANCE_ACCOUNTS values ('BA2026120000','RO2026120001',null,'金额错误，取消结算'),('BA2026120001','RO2026120001',null,null);

create table TT_RO_LABOUR (RO_NO varchar(20), LABOUR_CODE varchar(20), LABOUR_NAME varchar(60), LABOUR_PRICE numeric(18,2),
 STD_LABOUR_HOUR numeric(18,2), LABOUR_AMOUNT numeric(18,2), REPAIR_TYPE_CODE varchar(10));
insert into TT_RO_LABOUR values
 ('RO2026120001','L001','更换机油机滤',120,1.5,180,'R01'),('RO2026120001','L002','四轮定位检查',120,1,120,'R01'),
 ('RO2026120002','L010','更换前刹车片',120,2,240,'R02');

create table TT_BALANCE_LABOUR (BALANCE_NO varchar(20), LABOUR_CODE varchar(20), LABOUR_NAME varchar(60), LABOUR_PRICE numeric(18,2),
 STD_LABOUR_HOUR numeric(18,2), LABOUR_AMOUNT numeric(18,2), REAL_RECEIVE_AMOUNT numeric(18,2), REPAIR_TYPE_CODE varchar(10));
insert into TT_BALANCE_LABOUR values
 ('BA2026120001','L001','更换机油机滤',120,1.5,180,162,'R01'),('BA2026120001','L002','四轮定位检查',120,1,120,108,'R01');

create table TT_RO_REPAIR_PART (RO_NO varchar(20), STORAGE_POSITION_CODE varchar(10), PART_NO varchar(20), PART_NAME varchar(60),
 PART_QUANTITY numeric(18,2), PART_SALES_PRICE numeric(18,2), PART_SALES_AMOUNT numeric(18,2), REPAIR_TYPE_CODE varchar(10));
insert into TT_RO_REPAIR_PART values
 ('RO2026120001','K01','06L115562','机油滤清器',1,60,60,'R01'),('RO2026120001','K01','G052195M4','机油 5W-40 (升)',4,90,360,'R01'),
 ('RO2026120002','K02','5Q0698151','前刹车片',1,0,0,'R02');

create table TT_BALANCE_REPAIR_PART (BALANCE_NO varchar(20), STORAGE_POSITION_CODE varchar(10), PART_NO varchar(20), PART_NAME varchar(60),
 PART_QUANTITY numeric(18,2), PART_SALES_PRICE numeric(18,2), PART_SALES_AMOUNT numeric(18,2), REAL_RECEIVE_AMOUNT numeric(18,2),
 REPAIR_TYPE_CODE varchar(10));
insert into TT_BALANCE_REPAIR_PART values
 ('BA2026120001','K01','06L115562','机油滤清器',1,60,60,54,'R01'),('BA2026120001','K01','G052195M4','机油 5W-40 (升)',4,90,360,324,'R01');
