#!/bin/bash
# Stand-in for the user's printer: CUPS with Debian's cups-pdf printer "PDF" as the default, so
# that each print job is written as a PDF into $HOME/PDF. It starts cupsd when it isn't running
# and adds the printer once. Needs root, as lpadmin does.
pgrep -x cupsd >/dev/null || cupsd
for i in 1 2 3 4 5 6 7 8 9 10; do lpstat -r >/dev/null 2>&1 && break; sleep 1; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E
lpadmin -d PDF
