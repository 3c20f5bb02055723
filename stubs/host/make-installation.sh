#!/bin/bash
# Lays out a fresh sample shop installation, the host program's data, in the folder given:
# Archivi\ (wcArchivi.mdb, wcTabelle.mdb, wcFatture.mdb, Imposta.dat) and Bandat\wcBDF2.dat,
# as SQLite files for the Jet stand-in (stubs/jet). Needs the sqlite3 command.
set -e
here="$(cd "$(dirname "$0")" && pwd)"
dest="${1:?usage: make-installation.sh <folder>}"
rm -rf "$dest/Archivi" "$dest/Bandat"
mkdir -p "$dest/Archivi" "$dest/Bandat"
sqlite3 "$dest/Archivi/wcArchivi.mdb" < "$here/wcArchivi.sql"
sqlite3 "$dest/Archivi/wcTabelle.mdb" < "$here/wcTabelle.sql"
sqlite3 "$dest/Archivi/wcFatture.mdb" < "$here/wcFatture.sql"
sqlite3 "$dest/Archivi/Imposta.dat" < "$here/Imposta.sql"
sqlite3 "$dest/Bandat/wcBDF2.dat" < "$here/wcBDF2.sql"
echo "Sample installation in $dest"
