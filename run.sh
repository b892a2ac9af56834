#!/usr/bin/env bash
# BeldeLia: bash run.sh start | bash run.sh test
# Starts MariaDB when it is not running, creates the database "beldelia" and its user from
# src/Database/schema.sql when they are missing, builds, then starts the program or runs the tests.
set -e
cd "$(dirname "$0")"
export LANG=th_TH.UTF-8 MONO_IOMAP=all DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1

database() {
  if ! mysqladmin ping --silent 2>/dev/null; then
    mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld 2>/dev/null || true
    (mysqld_safe --user=mysql >/dev/null 2>&1 &)
    for _ in $(seq 60); do mysqladmin ping --silent 2>/dev/null && break; sleep 1; done
  fi
  mysql -e "CREATE USER IF NOT EXISTS 'beldelia'@'localhost' IDENTIFIED BY 'beldelia';
            GRANT ALL PRIVILEGES ON *.* TO 'beldelia'@'localhost';"
  if ! mysql -e "USE beldelia" 2>/dev/null; then
    mysql -e "CREATE DATABASE beldelia CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci"
    mysql --default-character-set=utf8mb4 beldelia < src/Database/schema.sql
  fi
}

onscreen() { if [ -n "$DISPLAY" ]; then "$@"; else xvfb-run -a -s "-screen 0 1280x1024x24" "$@"; fi; }

case "$1" in
  start)
    database
    dotnet build src/BeldeLia.vbproj -c Release -v q -nologo
    cd src/bin/Release/net48 && onscreen mono BeldeLia.exe ;;
  test)
    database
    dotnet build tests/BeldeLia.Tests.vbproj -c Release -v q -nologo
    cd tests/bin/Release/net48 && onscreen mono xunit.console.exe BeldeLia.Tests.dll -noshadow -noappdomain -parallel none "${@:2}" ;;
  *) echo "usage: bash run.sh start|test"; exit 2 ;;
esac
