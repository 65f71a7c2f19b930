#!/usr/bin/env bash
# Stand-in printer for the example host and the tests: CUPS with Debian's cups-pdf as the default
# printer (queue "PDF"), so a printed page lands as a PDF file under ~/PDF.
set -e
SUDO=""; if [ "$(id -u)" -ne 0 ]; then SUDO=sudo; fi
if ! pgrep -x cupsd >/dev/null; then $SUDO cupsd; fi
for i in $(seq 1 30); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.5; done
# Mono lays landscape pages out itself and still asks for "landscape", which pstops applies again
# from the second page on; PostScript goes to cups-pdf unfiltered so pages stay as laid out.
PPD="$(mktemp)"
sed 's|^\*% cupsFilter: .*|*cupsFilter: "application/postscript 0 -"|' /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd >"$PPD"
$SUDO lpadmin -p PDF -E -v cups-pdf:/ -P "$PPD"
rm -f "$PPD"
$SUDO lpadmin -d PDF
lpstat -d
