-- Test data, loaded after src/schema.sql and example/esempio.sql.
-- 3: INTRA-1 with no annex rows; 4: INTRA-1 with a negative ter total and exactly ten quater rows;
-- 5: a cover of another TIPO.
INSERT INTO M_INTRA_FRONTESPIZIO VALUES
    (3, '11122233344', 'C', 'T', '02', '26', '9', 0, 'Verdi S.p.A.', '', '0', '', '', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0),
    (4, '55566677788', 'C', 'M', '04', '26', '0', 0, 'Neri S.n.c.', '', '0', '', '', 0, 0, 2, -200, 10, 1000, 0, 0, 0, 0),
    (5, '99988877766', 'X', 'M', '04', '26', '0', 0, 'Gialli S.r.l.', '', '0', '', '', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0);

INSERT INTO M_INTRA_1_TER VALUES
    (4, 'M', '04', '26', 1, 3, 0, 2026, 'FR', 'FR12345678901', '+', 100.00, 'A', '1', '84713000', 100),
    (4, 'M', '04', '26', 2, 3, 0, 2026, 'FR', 'FR12345678901', '-', 300.00, 'A', '1', '84713000', 300);

WITH RECURSIVE N(I) AS (SELECT 1 UNION ALL SELECT I + 1 FROM N WHERE I < 10)
INSERT INTO M_INTRA_1_QUATER
SELECT 4, 'M', '04', '26', I, 'DE', 'DE123456789', 100, 'F' || I, '2026-04-01', '620100', 'Istantanea', 'Bonifico', 'DE' FROM N;
