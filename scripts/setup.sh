# Sourced by test.sh and start.sh: installs what is missing from Debian's packages, starts MariaDB,
# CUPS with a PDF printer and an X display, and builds the program, the stand-ins and the tests.
set -euo pipefail
cd "$(dirname "${BASH_SOURCE[0]}")/.."
need=""
command -v mono >/dev/null || need="$need mono-complete"
command -v Xvfb >/dev/null || need="$need xvfb"
[ -x /usr/sbin/mariadbd ] || need="$need mariadb-server"
[ -x /usr/lib/cups/backend/cups-pdf ] || need="$need cups printer-driver-cups-pdf"
if [ -n "$need" ]; then
  apt-get update -q && DEBIAN_FRONTEND=noninteractive apt-get install -y -q $need
fi
command -v dotnet >/dev/null || { echo "the .NET SDK (dotnet) is needed to build" >&2; exit 1; }
mysqladmin ping --silent 2>/dev/null || service mariadb start
# CUPS with its PDF printer stands in for a printer.
lpstat -r 2>/dev/null | grep -q "is running" || service cups start
for _ in $(seq 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.1; done
if ! lpstat -p PDF >/dev/null 2>&1; then
  lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null && lpadmin -d PDF
fi
export DISPLAY="${DISPLAY:-:99}"
if [ ! -e "/tmp/.X11-unix/X${DISPLAY#:}" ]; then
  (Xvfb "$DISPLAY" -screen 0 1280x1024x24 >/dev/null 2>&1 &)
  for _ in $(seq 50); do [ -e "/tmp/.X11-unix/X${DISPLAY#:}" ] && break; sleep 0.1; done
fi
dotnet build tests/SQLDigger.Tests.vbproj -nologo -v q
