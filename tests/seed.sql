-- 시험 데이터: users, doctors, clinics, two inpatients with their rooms and types, two templates.
INSERT INTO member (user_id,user_name,user_part,user_authindex,user_aprint,user_jinchal,user_readingauth,user_computer) VALUES
 ('doc01','김내과','1','1','1','01','','PC01'),('doc02','이정신','1','0','1','03','','PC03'),('admin','관리자','9','1','1','','9','');
INSERT INTO doctor (doctor_code,doctor_myung,doctor_ymd,doctor_jungji,doctor_kwamok,doctor_saup) VALUES
 ('01','김내과','20200101','','01','01'),('03','이정신','20200101','','03','01'),('80','박한방','20200101','','80','01'),('09','최중지','20200101','20251231','01','01');
INSERT INTO kt (kt_code,kt_myung) VALUES ('1601','내과'),('1603','정신건강의학과'),('1680','한방내과');
INSERT INTO it (it_chart,it_ibymd,it_suname,it_sex,it_birthday,it_jinchal,it_bscode,it_gubun) VALUES
 ('00000123','20261201','홍길동','M','19800505','01','0010123000','0'),('00000456','20261205','성춘향','F','19900101','03','0010205000','0');
INSERT INTO ich (ch_itauto,ch_chart,ch_ibymd,ch_saup,ch_yuhyung,ch_startymd,ch_endymd) VALUES
 (1,'00000123','20261201','01','04','20261201',''),(2,'00000456','20261205','01','05','20261205','');
INSERT INTO bh (bh_chart,bh_yuhyung,bh_jongbl,bh_chymd) VALUES ('00000123','04','0','20261201'),('00000123','05','1','20261201'),('00000456','05','2','20261205');
INSERT INTO bsh (bsh_chart,bsh_ibymd,bsh_ymd,bsh_jinchal,bsh_bscode) VALUES ('00000123','20261201','20261201','01','0010123000'),('00000456','20261205','20261205','03','0010205000');
INSERT INTO so (so_gubun,so_code,so_myung) VALUES ('8','R01','기침이 2주째 계속됩니다. 진료 부탁드립니다.'),('9','C01','경과 관찰 바랍니다.');
