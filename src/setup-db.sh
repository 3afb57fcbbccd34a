#!/bin/sh
# Creates the database, user and table that App.config names. Run as root with MariaDB started.
set -e
cd "$(dirname "$0")"
mysql -e "CREATE DATABASE IF NOT EXISTS zalroto; CREATE USER IF NOT EXISTS 'zalroto'@'localhost' IDENTIFIED BY 'zalroto'; GRANT ALL ON zalroto.* TO 'zalroto'@'localhost';"
mysql zalroto < kiosk.sql
