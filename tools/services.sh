#!/bin/bash
# Starts what the program and its tests need, each only when it isn't running yet:
# MariaDB with the schema, mosquitto (broker name mqtt.broker.example -> 127.0.0.1), the web order
# service stand-in on http://localhost:50579/ (data in run/weborder) and the X display :99 with a
# window manager (openbox), which minimising a window needs.
set -e
ROOT="$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)"
mkdir -p "$ROOT/run"

grep -q "mqtt.broker.example" /etc/hosts || echo "127.0.0.1 mqtt.broker.example" >> /etc/hosts

if ! mariadb-admin ping >/dev/null 2>&1; then
  service mariadb start >/dev/null
fi
# intrasell_daten_2 is the program's database; the tests use intrasell_test.
for db in intrasell_daten_2 intrasell_test; do
  mariadb -uroot <<SQL
CREATE DATABASE IF NOT EXISTS $db CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'intrasell'@'localhost' IDENTIFIED BY 'intrasell';
CREATE USER IF NOT EXISTS 'intrasell'@'127.0.0.1' IDENTIFIED BY 'intrasell';
GRANT ALL ON $db.* TO 'intrasell'@'localhost';
GRANT ALL ON $db.* TO 'intrasell'@'127.0.0.1';
SQL
  mariadb -uroot $db < "$ROOT/002_IntraSellNetWebData/db/schema.sql"
done

pgrep -x mosquitto >/dev/null || mosquitto -d

if ! curl -s -o /dev/null http://localhost:50579/; then
  dotnet build -v q --nologo "$ROOT/stubs/WebOrderService" >/dev/null
  nohup dotnet "$ROOT/stubs/WebOrderService/bin/Debug/net10.0/WebOrderService.dll" "$ROOT/run/weborder" > "$ROOT/run/weborder.log" 2>&1 &
  for i in $(seq 50); do curl -s -o /dev/null http://localhost:50579/ && break; sleep 0.2; done
fi

if ! pgrep -f "Xvfb :99" >/dev/null; then
  nohup Xvfb :99 -screen 0 1280x1024x24 > "$ROOT/run/xvfb.log" 2>&1 &
  sleep 1
fi
pgrep -x openbox >/dev/null || (DISPLAY=:99 nohup openbox > "$ROOT/run/openbox.log" 2>&1 &)
