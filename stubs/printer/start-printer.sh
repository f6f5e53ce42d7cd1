#!/bin/bash
# Stand-in for the user's printer: CUPS with Debian's cups-pdf printer "PDF" as the default, so
# that each print job is written as a PDF into $HOME/PDF. It starts cupsd when the scheduler isn't
# running and adds the printer once. Needs root, as lpadmin does.
running() { lpstat -r 2>/dev/null | grep -q "scheduler is running"; }
running || cupsd
for i in $(seq 1 20); do running && break; sleep 0.5; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E
lpadmin -d PDF
