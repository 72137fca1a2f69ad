-- Sample data for the example: declaration 1 is an INTRA-1 (TIPO C) with rows in every INTRA-1
-- annex, twelve of them in the bis annex and a negative one in ter; declaration 2 is an INTRA-2
-- (TIPO A) with rows in every INTRA-2 annex. Load it into a database made from src/schema.sql.

INSERT INTO M_INTRA_FRONTESPIZIO VALUES
    (1, '01234567890', 'C', 'M', '03', '26', '0', 0, 'Società Rossi Forniture S.r.l.', '', '0', '', '',
     12, 15123.40, 3, 1250.00, 2, 800.00, 1, 300.00, 2, 0),
    (2, '09876543210', 'A', 'T', '01', '26', '8', -1, 'Bianchi', 'Mario', '7', '', '',
     2, 2400.00, 2, 900.00, 2, 700.00, 1, 450.00, 0, 0);

WITH RECURSIVE N(I) AS (SELECT 1 UNION ALL SELECT I + 1 FROM N WHERE I < 12)
INSERT INTO M_INTRA_1_BIS
SELECT 1, 'M', '03', '26', I, 'DE', 'DE1234567' || I, 1000 + I * 10.45, 'A', '1', '84713000',
       25 * I, I, 1100 + I * 10, 'D', '3', 'DE', 'MI', 'IT' FROM N;

INSERT INTO M_INTRA_1_TER VALUES
    (1, 'M', '03', '26', 1, 2, 0, 2026, 'FR', 'FR12345678901', '+', 1500.00, 'A', '1', '84713000', 1500),
    (1, 'M', '03', '26', 2, 1, 0, 2026, 'ES', 'ESB12345678', '-', 250.00, 'A', '1', '84713000', 250),
    (1, 'M', '03', '26', 3, 2, 0, 2026, 'AT', 'ATU12345678', '+', 0.00, 'A', '1', '84713000', 0);

INSERT INTO M_INTRA_1_QUATER VALUES
    (1, 'M', '03', '26', 1, 'DE', 'DE123456789', 500.00, 'F12', '2026-03-10', '620100', 'Istantanea', 'Bonifico', 'DE'),
    (1, 'M', '03', '26', 2, 'NL', 'NL123456789B01', 300.00, 'F13', '2026-03-20', '631100', 'Ripetuta', 'Accredito', 'NL');

INSERT INTO M_INTRA_1_QUINQUIES VALUES
    (1, 'M', '03', '26', 1, 123, 2026, 4567, 2, 'FR', 'FR12345678901', 300.00, 'F20', '2026-02-15', '620100', 'Istantanea', 'Bonifico', 'FR');

INSERT INTO M_INTRA_1_SEXSIES VALUES
    (1, 'M', '03', '26', 1, 'DE', 'DE123456789', 'V1', 'FR', 'FR12345678901'),
    (1, 'M', '03', '26', 2, 'BE', 'BE0123456789', 'R', 'NL', 'NL123456789B01');

INSERT INTO M_INTRA_2_BIS VALUES
    (2, 'T', '01', '26', 1, 'DE', 'DE123456789', 1200.00, 1200, 'A', '1', '39269097', 150, 10, 1250, 'E', '3', 'DE', 'MI', 'MI'),
    (2, 'T', '01', '26', 2, 'FR', 'FR12345678901', 1200.00, 1200, 'A', '1', '39269097', 80, 5, 1210, 'E', '3', 'FR', 'TO', 'TO');

INSERT INTO M_INTRA_2_TER VALUES
    (2, 'T', '01', '26', 1, 0, 4, 2025, 'DE', 'DE123456789', '+', 1000.00, 1000, 'A', '39269097', 1000),
    (2, 'T', '01', '26', 2, 0, 4, 2025, 'FR', 'FR12345678901', '-', 100.00, 100, 'A', '39269097', 100);

INSERT INTO M_INTRA_2_QUATER VALUES
    (2, 'T', '01', '26', 1, 'AT', 'ATU12345678', 450.00, 450, 'A45', '2026-01-12', '620100', 'Istantanea', 'Bonifico', 'AT');

INSERT INTO M_INTRA_2_QUINQUIES VALUES
    (2, 'T', '01', '26', 1, 45, 2025, 8910, 3, 'ES', 'ESB12345678', 200.00, 200, 'A50', '2025-12-05', '620100', 'Istantanea', 'Bonifico', 'ES');
