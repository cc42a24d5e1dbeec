#!/usr/bin/env bash
# Puts the files the installer puts in place into $HOME/Velvelix/Cookbook, each only where absent:
# the recipe database main.rcp made from schema.sql with the starting categories of categories.sql,
# the page templates and images/rcpdefault.jpg.
set -e
here="$(cd "$(dirname "$0")" && pwd)"
dest="$HOME/Velvelix/Cookbook"
mkdir -p "$dest/images"
cp -rn "$here/userfiles/." "$dest/"
[ -f "$dest/main.rcp" ] || python3 -c 'import sqlite3, sys; sqlite3.connect(sys.argv[1]).executescript(open(sys.argv[2]).read() + open(sys.argv[3]).read())' \
  "$dest/main.rcp" "$here/schema.sql" "$here/categories.sql"
