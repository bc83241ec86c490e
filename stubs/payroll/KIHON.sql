-- Stand-in for the payroll product's KIHON file of one year: departments and assignments.
CREATE TABLE 所属マスター (所属ID INTEGER, 所属名 VARCHAR(50));
CREATE TABLE 配属マスター (配属ID INTEGER, 配属名 VARCHAR(50));
INSERT INTO 所属マスター VALUES (1, '本部'), (2, '第一事業所');
INSERT INTO 配属マスター VALUES (1, '事務'), (2, '介護'), (3, '看護');
