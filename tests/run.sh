#!/bin/bash
# MT5051：必要なパッケージを入れ、PostgreSQL とデータベースを用意し、ビルドしてテストを実行する
set -euo pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all DEBIAN_FRONTEND=noninteractive
apt-get update -qq
apt-get install -y -qq mono-devel libmono-system-windows-forms4.0-cil xvfb xauth xdotool twm postgresql \
  fonts-ipafont-gothic cups printer-driver-cups-pdf poppler-utils >/dev/null
service postgresql start >/dev/null
for i in $(seq 30); do su postgres -c "psql -qtc 'SELECT 1'" >/dev/null 2>&1 && break; sleep 1; done
su postgres -c "psql -qtc \"SELECT 1 FROM pg_roles WHERE rolname = 'mt5051'\"" | grep -q 1 ||
  su postgres -c "psql -qc \"CREATE ROLE mt5051 LOGIN PASSWORD 'mt5051'\""
if ! su postgres -c "psql -qtc \"SELECT 1 FROM pg_database WHERE datname = 'mt5051'\"" | grep -q 1; then
  su postgres -c "createdb -O mt5051 mt5051"
  PGPASSWORD=mt5051 psql -q -h localhost -U mt5051 -d mt5051 -f src/schema.sql >/dev/null
fi
su postgres -c "dropdb --if-exists mt5051_test && createdb -O mt5051 mt5051_test"
PGPASSWORD=mt5051 psql -q -h localhost -U mt5051 -d mt5051_test -f src/schema.sql >/dev/null
# 即印字の印刷先（PDF を ~/PDF に書く CUPS のプリンター）
service cups start >/dev/null 2>&1 || true
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
dotnet build tests/MT5051.Tests.vbproj -nologo -v q
cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/* tests/bin/Debug/
xvfb-run -a -s "-screen 0 1280x1024x24" mono tests/bin/Debug/xunit.console.exe tests/bin/Debug/MT5051.Tests.dll -parallel none -noshadow
