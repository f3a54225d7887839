-- The tables that the ER summary reads, with the columns named as the page reads them, and a few example rows
CREATE TABLE IF NOT EXISTS doctors (
    DoCode VARCHAR(20) PRIMARY KEY,
    SalutAlieas VARCHAR(20) NOT NULL DEFAULT '',
    DOCTOR VARCHAR(100) NOT NULL,
    Speciality VARCHAR(100) NULL
);
CREATE TABLE IF NOT EXISTS hospitals (
    mhcode VARCHAR(20) PRIMARY KEY,
    MHC_DESC VARCHAR(100) NOT NULL
);
CREATE TABLE IF NOT EXISTS visits (
    OPN_KEY INT AUTO_INCREMENT PRIMARY KEY,
    VisitSlNo INT NOT NULL,
    pt_no VARCHAR(20) NOT NULL,
    DoCode VARCHAR(20) NOT NULL,
    VISITDATE DATETIME NOT NULL,
    opc_mhcode VARCHAR(20) NULL
);
CREATE TABLE IF NOT EXISTS doctor_settings (
    DoCode VARCHAR(20) PRIMARY KEY,
    DefaultDocLabel VARCHAR(50) NOT NULL DEFAULT ''
);

INSERT IGNORE INTO doctors VALUES ('D1', 'Dr.', 'Asha Menon', 'Cardiology'), ('D2', 'Dr.', 'Ravi Kumar', NULL);
INSERT IGNORE INTO hospitals VALUES ('H1', 'City Hospital'), ('H2', 'Harbour Clinic');
INSERT IGNORE INTO visits VALUES (1, 1, 'P1', 'D1', '2026-11-02 10:00', 'H1'), (2, 2, 'P1', 'D1', '2026-12-01 09:30', 'H2'),
    (3, 1, 'P2', 'D2', '2026-12-10 14:00', NULL);
INSERT IGNORE INTO doctor_settings VALUES ('D1', 'Consultant:');
