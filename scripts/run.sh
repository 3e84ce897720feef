#!/usr/bin/env bash
# Installs and starts what the repair station needs on this machine: Mono, MariaDB with
# db/schema.sql, the FTP server (Debian's python3-pyftpdlib) and, without a display, Xvfb.
#   bash scripts/run.sh test    builds and runs the tests (the database is made anew)
#   bash scripts/run.sh start   builds and starts the program
# Addresses, accounts and ports come from src/App.config.
set -euo pipefail
cd "$(dirname "$0")/.."
mode=${1:-test}

setting() { sed -n "s/.*key=\"$1\" value=\"\([^\"]*\)\".*/\1/p" src/App.config; }
conn=$(setting RemoteConnString)
db_user=$(sed 's/.*User ID=\([^;]*\).*/\1/' <<<"$conn")
db_pwd=$(sed 's/.*Password=\([^;]*\).*/\1/' <<<"$conn")
db_name=$(setting RemotePrivateDb)
ftp_port=$(setting FtpPort)

if ! command -v mono >/dev/null || ! command -v mariadb >/dev/null || ! command -v Xvfb >/dev/null ||
   ! /usr/bin/python3 -c 'import pyftpdlib' 2>/dev/null; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete mariadb-server python3-pyftpdlib xvfb fonts-wqy-zenhei
fi

mariadb-admin ping >/dev/null 2>&1 || service mariadb start
if [ "$mode" = test ] || ! mariadb -e "USE \`$db_name\`" 2>/dev/null; then
  mariadb <<SQL
DROP DATABASE IF EXISTS \`$db_name\`;
CREATE DATABASE \`$db_name\` DEFAULT CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS '$db_user'@'localhost' IDENTIFIED BY '$db_pwd';
CREATE USER IF NOT EXISTS '$db_user'@'127.0.0.1' IDENTIFIED BY '$db_pwd';
GRANT ALL ON \`$db_name\`.* TO '$db_user'@'localhost', '$db_user'@'127.0.0.1';
SQL
  mariadb "$db_name" < db/schema.sql
fi

if ! (exec 3<>"/dev/tcp/$(setting FtpHost)/$ftp_port") 2>/dev/null; then
  mkdir -p /tmp/uts_ftp
  nohup /usr/bin/python3 -m pyftpdlib -i "$(setting FtpHost)" -p "$ftp_port" -w -u "$(setting FtpUser)" \
    -P "$(setting FtpPwd)" -d /tmp/uts_ftp >/tmp/uts_ftp.log 2>&1 &
  for _ in $(seq 50); do (exec 3<>"/dev/tcp/$(setting FtpHost)/$ftp_port") 2>/dev/null && break; sleep 0.2; done
fi

if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:99
  if ! pgrep -f "Xvfb :99" >/dev/null; then
    rm -f /tmp/.X99-lock /tmp/.X11-unix/X99
    nohup Xvfb :99 -screen 0 1280x1024x24 -nolisten tcp >/tmp/uts_xvfb.log 2>&1 &
    for _ in $(seq 50); do [ -e /tmp/.X11-unix/X99 ] && break; sleep 0.2; done
  fi
fi

export LANG=zh_CN.UTF-8 DOTNET_CLI_UI_LANGUAGE=en
if [ "$mode" = start ]; then
  dotnet build src/AUTSRepair.vbproj
  exec mono src/bin/Debug/net48/AUTSRepair.exe
fi
dotnet test tests/AUTSRepair.Tests.vbproj
