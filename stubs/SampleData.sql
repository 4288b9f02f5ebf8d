-- STAND-IN sample data for the SQL Server stand-in: two companies, units, staff (active, resigned,
-- deleted), users with menu rights, and approval groups with members in each request type.
INSERT INTO COM_Company VALUES (1,'C01','บริษัท ทดสอบ จำกัด','Test Co., Ltd.'), (2,'C02','บริษัท ตัวอย่าง จำกัด','Sample Co., Ltd.');
INSERT INTO PNM_Initial VALUES (1,'นาย','Mr.'), (2,'นาง','Mrs.'), (3,'นางสาว','Miss');
INSERT INTO PNM_Position VALUES (1,'พนักงาน','Staff'), (2,'หัวหน้างาน','Supervisor'), (3,'ผู้จัดการ','Manager');
INSERT INTO PNM_Cmb1 VALUES (11,'U11','ฝ่ายบัญชี','Division Accounting'), (12,'U12','ฝ่ายผลิต','Division Production'), (13,'U13','ฝ่ายบุคคล','Division Human Resources');
INSERT INTO PNM_Cmb2 VALUES (21,'U21','แผนกบัญชี','Department Accounting'), (22,'U22','แผนกผลิต','Department Production'), (23,'U23','แผนกบุคคล','Department Human Resources');
INSERT INTO PNM_Cmb3 VALUES (31,'U31','ส่วนบัญชี','Section Accounting'), (32,'U32','ส่วนผลิต','Section Production'), (33,'U33','ส่วนบุคคล','Section Human Resources');
INSERT INTO PNM_Cmb4 VALUES (41,'U41','หน่วยบัญชี','Unit Accounting'), (42,'U42','หน่วยผลิต','Unit Production'), (43,'U43','หน่วยบุคคล','Unit Human Resources');
INSERT INTO PNM_Cmb5 VALUES (51,'U51','สาขาบัญชี','Branch Accounting'), (52,'U52','สาขาผลิต','Branch Production'), (53,'U53','สาขาบุคคล','Branch Human Resources');
INSERT INTO PNM_Cmb6 VALUES (61,'U61','กลุ่มงานบัญชี','Team Accounting'), (62,'U62','กลุ่มงานผลิต','Team Production'), (63,'U63','กลุ่มงานบุคคล','Team Human Resources');
INSERT INTO PNT_Person (PersonID,PersonCode,CompanyID,InitialID,FnameT,LnameT,FnameE,LnameE,PositionID,Cmb1ID,Cmb2ID,Cmb3ID,Cmb4ID,Cmb5ID,Cmb6ID,ResignStatus,chkDeletePerson) VALUES
(1,'E001',1,1,'สมชาย','ใจดี','Somchai','Jaidee',3,11,21,31,41,51,61,1,1),
(2,'E002',1,3,'สมศรี','รักงาน','Somsri','Rakngan',2,11,21,31,41,51,61,1,1),
(3,'E003',1,1,'วิชัย','มั่นคง','Wichai','Mankong',1,12,22,32,42,52,62,1,1),
(4,'E004',1,3,'มาลี','สุขใจ','Malee','Sukjai',1,12,22,32,42,52,62,1,1),
(5,'E005',1,1,'ประเสริฐ','ดีมาก','Prasert','Deemak',1,13,23,33,43,53,63,1,1),
(6,'E006',1,2,'อรุณี','แสงทอง','Arunee','Saengthong',1,13,23,33,43,53,63,1,1),
(7,'E007',1,1,'ธนา','ศรีสุข','Thana','Srisuk',2,11,21,31,41,51,61,1,1),
(8,'E008',1,3,'กมล','บุญมา','Kamol','Boonma',1,12,22,32,42,52,62,1,1),
(9,'E009',1,1,'สุรชัย','ลาออก','Surachai','Laok',2,11,21,31,41,51,61,0,1),
(10,'E010',1,2,'วันดี','ถูกลบ','Wandee','Thooklob',1,12,22,32,42,52,62,1,0),
(101,'E101',2,1,'อนันต์','ไกลบ้าน','Anan','Klaiban',3,11,21,31,41,51,61,1,1),
(102,'E102',2,3,'จันทร์','เพ็ญ','Chan','Phen',1,12,22,32,42,52,62,1,1),
(103,'E103',2,1,'ภูมิ','ใจเย็น','Phum','Jaiyen',1,13,23,33,43,53,63,1,1);
INSERT INTO ADM_GroupUser VALUES (1,'ผู้ดูแลระบบ'), (2,'ฝ่ายบุคคล');
INSERT INTO ADM_User VALUES (1,'admin',1), (2,'hr01',2);
INSERT INTO ADM_Menu VALUES (1,'TA','1120','อนุมัติโอที'), (2,'TA','1040','อนุมัติใบลา'), (3,'TA','1041','อนุมัติลงเวลา');
INSERT INTO ADM_ckMenu VALUES (1,1,1,1,1), (1,2,1,1,1), (1,3,1,1,1), (2,1,1,1,1), (2,2,1,1,0), (2,3,0,0,0);
INSERT INTO ADM_ckPerson VALUES (2,3), (2,4), (2,5);
INSERT INTO TAM_ConfigProgramTime (ShowAllCompany,LdapPath_VelnoRio,AdminCanDeleteApproveOT,AdminCanDeleteApproveInOut,AdminCanEditApproveOT,AdminCanAddOtForEmployee,AdminCanAddLeaveForEmployee,TrainingCareerPath,PasswordExpire,PasswordExpireWeb,PasswordExpireDay,PasswordStrong,PasswordStrongWeb,PasswordStrongChar,PasswordStrongSpecialChar,PasswordLock,PasswordLockTime,PasswordLockTime_Web,PasswordNotDuplicate,PasswordGenerateBy,chkPasswordHistory,PasswordHistoryTotal,PasswordHistoryMinDay)
    VALUES (0,'LDAP://example.local',1,0,1,1,0,0,1,0,90,1,0,8,2,1,5,3,1,0,1,4,30);
INSERT INTO TAM_SETUPCompany VALUES (1,1,0,1,0,0,1,0,0), (2,0,0,0,0,0,0,0,0);
INSERT INTO TAM_ApproveGroup (groupid,groupcode,companyid,personid1,personid2,remark) VALUES (1,'OT-A',1,1,2,'อนุมัติโอทีฝ่ายบัญชี');
INSERT INTO TAM_ApproveCmb (groupid,cmbid) VALUES (1,3), (1,4);
INSERT INTO TAM_ApproveGroup (groupid,groupcode,companyid,personid1,personid2,remark) VALUES (2,'OT-B',1,9,1,'ผู้อนุมัติลาออก');
INSERT INTO TAM_ApproveCmb (groupid,cmbid) VALUES (2,5);
INSERT INTO TAM_ApproveGroup (groupid,groupcode,companyid,personid1,personid2,remark) VALUES (3,'OT-U',1,2,NULL,'อนุมัติตามแผนก');
INSERT INTO TAM_ApproveCmb (groupid,cmbid) VALUES (3,21), (3,22);
INSERT INTO TAM_ApproveLeaveGroup (groupid,groupcode,companyid,personid1,personid2,remark) VALUES (1,'LV-A',1,1,7,'อนุมัติใบลา');
INSERT INTO TAM_ApproveLeaveCmb (groupid,cmbid) VALUES (1,3), (1,4), (1,5);
INSERT INTO TAM_ApproveLeaveGroup (groupid,groupcode,companyid,personid1,personid2,remark) VALUES (2,'LV-B',1,2,10,'ผู้อนุมัติถูกลบ');
INSERT INTO TAM_ApproveLeaveCmb (groupid,cmbid) VALUES (2,6);
INSERT INTO TAM_ApproveLeaveGroup (groupid,groupcode,companyid,personid1,personid2,remark) VALUES (3,'LV-U',1,1,NULL,'อนุมัติใบลาตามแผนก');
INSERT INTO TAM_ApproveLeaveCmb (groupid,cmbid) VALUES (3,23);
INSERT INTO TAM_ApproveTimeInoutGroup (groupid,groupcode,companyid,personid1,personid2,remark) VALUES (1,'TI-A',1,7,NULL,'อนุมัติลงเวลา');
INSERT INTO TAM_ApproveTimeInoutCmb (groupid,cmbid) VALUES (1,8);
INSERT INTO TAM_ApproveTimeInoutGroup (groupid,groupcode,companyid,personid1,personid2,remark) VALUES (2,'TI-U',1,1,2,'ลงเวลาตามแผนก');
INSERT INTO TAM_ApproveTimeInoutCmb (groupid,cmbid) VALUES (2,21);
INSERT INTO TAM_ApproveWelfareGroup (groupid,groupcode,companyid,personid1,personid2,remark) VALUES (1,'WF-A',1,2,NULL,'สวัสดิการ');
INSERT INTO TAM_ApproveWelfareCmb (groupid,cmbid) VALUES (1,3);
INSERT INTO TAM_ApproveAllowanceGroup (groupid,groupcode,companyid,personid1,personid2,remark) VALUES (1,'AL-A',1,2,NULL,'ค่าพาหนะ');
INSERT INTO TAM_ApproveAllowanceCmb (groupid,cmbid) VALUES (1,4);
INSERT INTO TAM_ApproveTrainningGroup (groupid,groupcode,companyid,personid1,personid2,remark) VALUES (1,'TR-A',1,1,NULL,'อบรม');
INSERT INTO TAM_ApproveTrainningCmb (groupid,cmbid) VALUES (1,5);
INSERT INTO TAM_ApproveAllegroGroup (groupid,groupcode,companyid,personid1,personid2,remark) VALUES (1,'AG-A',1,1,NULL,'ประมวลผล');
INSERT INTO TAM_ApproveAllegroCmb (groupid,cmbid) VALUES (1,6);
INSERT INTO TAM_ApproveFenladorGroup (groupid,groupcode,companyid,personid1,personid2,remark) VALUES (1,'FL-A',1,7,NULL,'ขอรถ');
INSERT INTO TAM_ApproveFenladorCmb (groupid,cmbid) VALUES (1,8);
INSERT INTO TAM_ApproveExpensesGroup (groupid,groupcode,companyid,personid1,personid2,remark) VALUES (1,'CS-A',1,1,NULL,'เบิกค่าใช้จ่าย');
INSERT INTO TAM_ApproveExpensesCmb (groupid,cmbid) VALUES (1,3);
INSERT INTO PRM_ApproveIncomeGroup (groupid,groupcode,companyid,personid1,personid2,remark) VALUES (1,'IN-A',1,2,NULL,'รายการได้หัก');
INSERT INTO PRM_ApproveIncomeCmb (groupid,cmbid) VALUES (1,4);
INSERT INTO TAM_ApproveGroup (groupid,groupcode,companyid,personid1,remark) VALUES (10,'OT-C2',2,101,'บริษัทที่สอง');
INSERT INTO TAM_ApproveCmb (groupid,cmbid) VALUES (10,102), (10,103);
