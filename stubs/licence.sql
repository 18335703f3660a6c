-- Stand-in for the licence server: the code's own user and an empty sl123.two_table_new with the
-- columns that Module1 reads (1 name, 3 expiry date, 5 edition code). It holds no row, so every
-- machine is refused and runs the trial edition.
CREATE DATABASE IF NOT EXISTS sl123;
CREATE TABLE IF NOT EXISTS sl123.two_table_new (
    id INT AUTO_INCREMENT PRIMARY KEY,
    name VARCHAR(64) NOT NULL,
    buyer VARCHAR(64),
    expiry DATE,
    note VARCHAR(255),
    edition VARCHAR(16)
);
CREATE USER IF NOT EXISTS 'YOUR_DB_USER'@'%' IDENTIFIED BY 'YOUR_DB_PASSWORD';
GRANT SELECT ON sl123.two_table_new TO 'YOUR_DB_USER'@'%';
GRANT SELECT ON mysql.time_zone_name TO 'YOUR_DB_USER'@'%';
