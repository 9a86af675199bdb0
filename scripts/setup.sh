# Sourced by test.sh and start.sh: installs what is missing from Debian's packages, starts MariaDB,
# CUPS with a PDF printer and an X display if none is set, and builds the program, the stand-ins and the tests.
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
# Without a display the program gets Xvfb's :99. A lock or socket left by an X server that is gone
# is cleared first, so that the socket shows that Xvfb listens.
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:99
  read -r xpid 2>/dev/null </tmp/.X99-lock || xpid=0
  if ! grep -qs '^X' "/proc/${xpid:-0}/comm"; then
    rm -f /tmp/.X99-lock /tmp/.X11-unix/X99
    xlog=$(mktemp)
    (Xvfb :99 -screen 0 1280x1024x24 >"$xlog" 2>&1 &)
    for _ in $(seq 300); do [ -S /tmp/.X11-unix/X99 ] && break; sleep 0.1; done
    [ -S /tmp/.X11-unix/X99 ] || { cat "$xlog" >&2; echo "Xvfb did not start on :99" >&2; exit 1; }
  fi
fi
dotnet build tests/SQLDigger.Tests.vbproj -nologo -v q
