-- The tests' own data: company 1, stores 1 and 2, staff 1 (no password) and 2 (password 1234), customers 1001 and 1002, products of store 1.
TRUNCATE tenpo, tanto, kmf, syohn, tanka;
INSERT INTO tenpo VALUES (1, 1, 'テスト本店'), (1, 2, 'テスト支店');
INSERT INTO tanto VALUES (1, 1, '試験 一郎', 0, 9), (1, 2, '試験 二郎', 1234, 5);
INSERT INTO kmf VALUES (1, 1001, '得意先Ａ'), (1, 1002, '得意先Ｂ');
INSERT INTO syohn SELECT 1, 1, 4900000000000 + n, '商品' || n, 100 * n, 110 * n FROM generate_series(1, 45) n;
INSERT INTO tanka VALUES (1, 1, 1001, 4900000000001, 0, 20260101, 99999999, 90, 99, 0, 0, 0, 0, 20260101, 0, 20260101, 90000, 1, 'H0535MT'),
    (1, 1, 1001, 4900000000002, 0, 0, 20261231, 180, 198, 0, 0, 0, 0, 20260101, 0, 20260101, 90000, 1, 'H0535MT');
