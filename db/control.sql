-- A pass-control database's event table, as Registras reads it.
CREATE TABLE sys_event_log (
    id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    c_event_date_time DATETIME NOT NULL,
    c_door VARCHAR(20) NOT NULL DEFAULT '',
    c_card_uid VARCHAR(50) NOT NULL DEFAULT ''
);
