-- The register's tables that Registras reads and writes. Text is Latin-1, as the ERP stores it.
-- Form1.CheckDBObjects creates darbo_pradzia, velavimu_laiskai, proj_valandos_paskirstymai and
-- the view darbu_pradzios_velavimai itself.
SET NAMES utf8mb4;

CREATE TABLE catalogue_login (
    company VARCHAR(50) NOT NULL
) DEFAULT CHARSET=latin1;

CREATE TABLE pad_zodynas (
    padzid INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    pnam VARCHAR(100) NOT NULL DEFAULT ''
) DEFAULT CHARSET=latin1;

CREATE TABLE pad (
    paid INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    paid_v INT NULL,
    del_date DATE NULL
) DEFAULT CHARSET=latin1;

CREATE TABLE dar (
    darid INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    d_pav VARCHAR(100) NOT NULL DEFAULT '',
    d_var VARCHAR(100) NOT NULL DEFAULT '',
    paid INT NULL,
    dask VARCHAR(50) NOT NULL DEFAULT '',
    dasm VARCHAR(50) NOT NULL DEFAULT '',
    nuotrauka VARCHAR(255) NOT NULL DEFAULT '',
    del_date DATE NULL
) DEFAULT CHARSET=latin1;

CREATE TABLE uz (
    uzid INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    sut_dt DATE NULL,
    del_date DATE NULL
) DEFAULT CHARSET=latin1;

CREATE TABLE uz_proj (
    proj_id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    uzid INT NULL,
    proj_pavad VARCHAR(255) NOT NULL DEFAULT '',
    proj_pavad_t VARCHAR(100) NOT NULL DEFAULT '',
    iejimas VARCHAR(20) NOT NULL DEFAULT '',
    isejimas VARCHAR(20) NOT NULL DEFAULT '',
    spec_poz VARCHAR(20) NOT NULL DEFAULT '',
    GPSCoords VARCHAR(100) NULL,
    GPSLatitude VARCHAR(30) NULL,
    GPSLongitude VARCHAR(30) NULL,
    Deviation DOUBLE NULL
) DEFAULT CHARSET=latin1;

-- One row per pass. The row whose veiksmas is 'check' keeps in redagavimas the last
-- sys_event_log id that db_check brought in.
CREATE TABLE proj_valandos (
    workid INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    dat DATE NULL,
    proj_id INT NOT NULL DEFAULT 0,
    darid INT NOT NULL DEFAULT 0,
    darid_atsak INT NULL,
    nuo TIME NULL,
    iki TIME NULL,
    redagavimas VARCHAR(50) NULL,
    veiksmas VARCHAR(10) NULL,
    poz VARCHAR(5) NOT NULL DEFAULT '0',
    external_ref_pk INT NULL
) DEFAULT CHARSET=latin1;
