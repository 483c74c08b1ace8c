-- Sample master data for trying MT0585 (company 1): stores, staff, products, tax.
INSERT INTO TENPO VALUES (1, 1, '本店'), (1, 2, '駅前店'), (1, 3, '郊外店');
INSERT INTO TANTO VALUES (1, 1, '山田太郎', 0, 9), (1, 2, '鈴木花子', 1234, 5);
INSERT INTO SYSTM VALUES (1, 1);
INSERT INTO BUMON VALUES (1, 10, '食品', 2, 1), (1, 20, '日用品', 1, 1);
INSERT INTO TAXMF VALUES (1, 1, 20191001, 8, 10), (1, 2, 20191001, 8, 8);
INSERT INTO SYOHN VALUES
 (1, 1, 4901234567894, 'お茶', 162, 108, 150, 100, 1, 10, 0),
 (1, 1, 4901234567801, 'せっけん', 220, 110, 200, 100, 9, 20, 0),
 (1, 1, 4901234567818, '廃番品', 110, 55, 100, 50, 1, 20, 1),
 (1, 2, 4901234567894, 'お茶', 162, 108, 150, 100, 1, 10, 0),
 (1, 2, 4901234567801, 'せっけん', 220, 110, 200, 100, 9, 20, 0);
